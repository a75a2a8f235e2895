' Loads a clCertificazione_OUTPUT from XML by walking its child elements in one fixed order. Every
' step tests whether the reader is on the expected name and reads the element only then, so any
' element may be absent but none may appear out of place. Scalar results come first, mostly turned
' into numbers through Val. After them, two image objects and three collections of central units
' parse their own subtrees from the same reader, so each must leave it just past its own content.
' Central units are filtered by strings that Dizio_UI_CT_H, _W and _C hold under the GUID this
' instance had before loading, and the method ends by consuming the root's closing tag.
Imports TERMOLOG.Strumenti.UI_Strumenti
Imports System.Linq
Imports TERMOLOG.Strumenti.UI_Strumenti.MessaggiPerUtente
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization


Partial Public Class clCertificazione_OUTPUT
    Implements IXmlSerializable, ICloneable

    ''' <summary>
    ''' Fills this instance from the reader, moving forward only and never rewinding, so each check
    ''' sees just the node the previous step left behind. A field whose element is absent keeps its
    ''' current value. The exceptions are the three flags reset to False and the image objects and
    ''' central-unit collections. Once the root element matches, those objects are always replaced,
    ''' even when their elements are missing.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml

        ' Holds the certification GUID the instance had when the call began. The three filter
        ' lookups further down use this value, not the one the gC or GUID_Certificazione element
        ' may assign during the load, so filtering is keyed to the pre-load identity.
        Dim GUID_CER_locale As String
        GUID_CER_locale = GUID_Certificazione

        ' From here any failing statement stops the load and the error reaches the caller. A
        ' conversion or reader error is not skipped.
        On Error GoTo 0

        ' Inizio a leggere il primo elemento
        reader.Read()

        ' Read moves exactly one node. If that node is not an element with this name, the whole
        ' body is skipped without an error, nothing is loaded and the instance keeps its previous
        ' state. A whitespace node, whose Name is empty, or a differently named element both take
        ' this path.
        If reader.Name = "clCertificazione_OUTPUT" Then

            ' Consumes the root start tag and lands on its first child. The checks below compare
            ' reader.Name with the node the previous read left, without MoveToContent. Matching
            ' therefore relies on the reader landing directly on element nodes, which happens when
            ' whitespace between elements is not reported.
            reader.ReadStartElement("clCertificazione_OUTPUT")

            ' Each paired check accepts either a short tag or a long tag for the same field, and
            ' both branches do the same read. If neither name is current the field keeps its value
            ' and the reader stays put. ReadElementString raises on an element with child
            ' elements, so each of these must contain text only.
            If reader.Name = "n" Then
                Normativa = reader.ReadElementString()
            ElseIf reader.Name = "Normativa" Then
                Normativa = reader.ReadElementString()
            End If


            ' Reset before the optional read, so a document without a Ce element yields False
            ' rather than a value left over from an earlier load of the same instance.
            Cened = False

            ' VB's String to Boolean conversion accepts True or False in any letter case, and
            ' numeric text, where 0 gives False and any other number gives True.
            If reader.Name = "Ce" Then
                ' The element text goes through VB's implicit String to Boolean conversion. Text
                ' it cannot convert raises an error that stops the load and reaches the caller.
                Cened = reader.ReadElementString("Ce")
            End If


            ' 20170719 Ho aggiunto la possibilità di leggere sia hH sia HoImpianto_H
            If reader.Name = "hH" Then
                ' The Ho values are assigned from the raw element text, with no Val call, so the
                ' text reaches the property as read and its conversion depends on the property's
                ' own type.
                HoImpianto_H = reader.ReadElementString()
            ElseIf reader.Name = "HoImpianto_H" Then
                HoImpianto_H = reader.ReadElementString()
            End If

            If reader.Name = "hW" Then
                HoImpianto_W = reader.ReadElementString()
            ElseIf reader.Name = "HoImpianto_W" Then
                HoImpianto_W = reader.ReadElementString()
            End If

            If reader.Name = "hC" Then
                HoImpianto_C = reader.ReadElementString()
            ElseIf reader.Name = "HoImpianto_C" Then
                HoImpianto_C = reader.ReadElementString()
            End If


            ' 20170719 Ho aggiunto la possibilità di leggere sia gC sia GUID_Certificazione
            If reader.Name = "gC" Then
                ' Overwrites GUID_Certificazione with the document's value. The central-unit
                ' filters below still look up GUID_CER_locale, captured before this assignment, so
                ' a document carrying a different GUID does not change which filter strings apply.
                GUID_Certificazione = reader.ReadElementString()
            ElseIf reader.Name = "GUID_Certificazione" Then
                GUID_Certificazione = reader.ReadElementString()
            End If

            ' 20170719 Ho aggiunto la possibilità di leggere sia nC sia Nome_Certificazione
            If reader.Name = "nC" Then
                Nome_Certificazione = reader.ReadElementString()
            ElseIf reader.Name = "Nome_Certificazione" Then
                Nome_Certificazione = reader.ReadElementString()
            End If

            ' Here the short tag name comes from a constant and the ElseIf accepts the long
            ' literal. Val turns text into a Double by reading its leading numeric part with a
            ' period as decimal separator, whatever the culture. So "12.5" gives 12.5, "1,5" gives
            ' 1, "1e3" gives 1000 and "abc" gives 0, none of them raising.
            If reader.Name = c_EP_INVOL_H Then
                Ep_invol_H = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_H" Then
                Ep_invol_H = Val(reader.ReadElementString())
            End If

            ' An empty element reads as an empty string, which Val turns into 0. An empty tag
            ' therefore overwrites the field with zero, while a missing tag leaves it unchanged.
            If reader.Name = c_EP_INVOL_H_PRO_EFF Then
                Ep_invol_H_PRO_EFF = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_H_PRO_EFF" Then
                Ep_invol_H_PRO_EFF = Val(reader.ReadElementString())
            End If

            ' Both accepted tags fill the _CER property even though neither tag name ends in _CER.
            ' A search for the property name alone will not find the element name that feeds it.
            If reader.Name = c_EP_INVOL_H_LIMITE Then
                Ep_invol_H_limite_CER = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_H_limite" Then
                Ep_invol_H_limite_CER = Val(reader.ReadElementString())
            End If

            If reader.Name = c_EP_INVOL_H_LIMITE_PRO Then
                Ep_invol_H_limite_PRO = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_H_limite_PRO" Then
                Ep_invol_H_limite_PRO = Val(reader.ReadElementString())
            End If

            ' The W group has only the plain value and the _limite_PRO limit; there is no PRO_EFF
            ' or _CER limit pair for W in this sequence.
            If reader.Name = c_EP_INVOL_W Then
                Ep_invol_W = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_W" Then
                Ep_invol_W = Val(reader.ReadElementString())
            End If

            If reader.Name = c_EP_INVOL_W_LIMITE_PRO Then
                Ep_invol_W_limite_PRO = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_W_limite_PRO" Then
                Ep_invol_W_limite_PRO = Val(reader.ReadElementString())
            End If

            ' The accepted literal is Epe_invol_C while the property is Ep_invol_C. The literal is
            ' what the document must contain for the ElseIf to match, so renaming the property
            ' does not change the accepted tag.
            If reader.Name = c_EPE_INVOL_C Then
                Ep_invol_C = Val(reader.ReadElementString())
            ElseIf reader.Name = "Epe_invol_C" Then
                Ep_invol_C = Val(reader.ReadElementString())
            End If

            ' PRO_EFF for C is read between the plain value and the classification value. Like
            ' every pair here, it is matched only at this point of the walk.
            If reader.Name = c_EP_INVOL_C_PRO_EFF Then
                Ep_invol_C_PRO_EFF = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_C_PRO_EFF" Then
                Ep_invol_C_PRO_EFF = Val(reader.ReadElementString())
            End If

            ' The classification value and the _CER limit both carry the Epe prefix in their
            ' literal tags, while the PRO limits that follow use Ep. The prefix must match
            ' exactly, since the comparison is case-sensitive and literal.
            If reader.Name = c_EPE_INVOL_C_PER_CLASSIFICAZIONE Then
                Ep_invol_C_PerClassificazione = Val(reader.ReadElementString())
            ElseIf reader.Name = "Epe_invol_C_PerClassificazione" Then
                Ep_invol_C_PerClassificazione = Val(reader.ReadElementString())
            End If
            If reader.Name = c_EPE_INVOL_C_LIMITE Then
                Ep_invol_C_limite_CER = Val(reader.ReadElementString())
            ElseIf reader.Name = "Epe_invol_C_limite" Then
                Ep_invol_C_limite_CER = Val(reader.ReadElementString())
            End If

            If reader.Name = c_EP_INVOL_C_LIMITE_PRO Then
                Ep_invol_C_limite_PRO = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_C_limite_PRO" Then
                Ep_invol_C_limite_PRO = Val(reader.ReadElementString())
            End If
            ' SoloRaff is the last C entry before the V, L and T values. A document that places it
            ' elsewhere in the group leaves it unmatched.
            If reader.Name = c_EP_INVOL_C_LIMITE_PRO_SoloRaff Then
                Ep_invol_C_limite_PRO_SoloRaff = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_C_limite_PRO_SoloRaff" Then
                Ep_invol_C_limite_PRO_SoloRaff = Val(reader.ReadElementString())
            End If

            ' V, L and T each have only a single value pair with no limits. The order V, L, T is
            ' the order the elements must have.
            If reader.Name = c_EP_INVOL_V Then
                Ep_invol_V = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_V" Then
                Ep_invol_V = Val(reader.ReadElementString())
            End If

            If reader.Name = c_EP_INVOL_L Then
                Ep_invol_L = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_L" Then
                Ep_invol_L = Val(reader.ReadElementString())
            End If

            If reader.Name = c_EP_INVOL_T Then
                Ep_invol_T = Val(reader.ReadElementString())
            ElseIf reader.Name = "Ep_invol_T" Then
                Ep_invol_T = Val(reader.ReadElementString())
            End If

            ' The HprimoT pair keeps the constant-or-literal scheme and closes the block of
            ' alternately named fields. From here on each field accepts one literal tag only.
            If reader.Name = c_HPRIMO_T_PRO Then
                HprimoT_PRO = Val(reader.ReadElementString())
            ElseIf reader.Name = "HprimoT_PRO" Then
                HprimoT_PRO = Val(reader.ReadElementString())
            End If

            If reader.Name = c_HPRIMO_T_LIMITE_PRO Then
                HprimoT_limite_PRO = Val(reader.ReadElementString())
            ElseIf reader.Name = "HprimoT_limite_PRO" Then
                HprimoT_limite_PRO = Val(reader.ReadElementString())
            End If

            ' The tag is also passed to ReadElementString, which checks the name again and would
            ' raise on a mismatch. The preceding If already guarantees the match, so the named
            ' form cannot fail on the name.
            If reader.Name = "Yie" Then
                Yie = Val(reader.ReadElementString("Yie"))
            End If

            If reader.Name = "AreaYie" Then
                AreaYie = Val(reader.ReadElementString("AreaYie"))
            End If

            '20170905
            If reader.Name = "boolYie_TutteNORD" Then
                ' This flag gets the element text through the implicit Boolean conversion, so text
                ' such as "yes" raises and stops the load. When the element is absent the Else
                ' resets it to False instead of keeping an earlier value, unlike the numeric
                ' fields around it.
                boolYie_TutteNORD = reader.ReadElementString("boolYie_TutteNORD")
            Else
                boolYie_TutteNORD = False
            End If

            If reader.Name = "AreaTelaio" Then
                AreaTelaio = Val(reader.ReadElementString("AreaTelaio"))
            End If

            If reader.Name = "AreaVetro" Then
                AreaVetro = Val(reader.ReadElementString("AreaVetro"))
            End If

            ' The three area values are read Telaio, Vetro, Ombreggiatura. Any of them may be
            ' missing, but a present one must not come before an earlier one in this list.
            If reader.Name = "AreaOmbreggiatura" Then
                AreaOmbreggiatura = Val(reader.ReadElementString("AreaOmbreggiatura"))
            End If

            ' The tag carries a _PRO suffix that the property lacks. The element must be named
            ' ASolEst_ASupUtile_PRO to be read, and the limit that follows is the one with a
            ' matching property name.
            If reader.Name = "ASolEst_ASupUtile_PRO" Then
                ASolEst_ASupUtile = Val(reader.ReadElementString("ASolEst_ASupUtile_PRO"))
            End If

            '20191210
            If reader.Name = "ASolEst_ASupUtile_limite_PRO" Then
                ASolEst_ASupUtile_limite_PRO = Val(reader.ReadElementString("ASolEst_ASupUtile_limite_PRO"))
            End If

            ' DeltaC fills DeltaChiusure. Tag and property names differ, so the short tag is the
            ' only name this step accepts.
            If reader.Name = "DeltaC" Then
                DeltaChiusure = Val(reader.ReadElementString("DeltaC"))
            End If


            ' The Qp block reads nren, then ren, for H, W, C, L, V and T in turn. An element that
            ' appears out of order is never matched: every later check compares against it and
            ' fails, so the walk falls through these steps with the reader parked on that element.
            If reader.Name = "Qp_H_nren" Then
                Qp_H_nren = Val(reader.ReadElementString("Qp_H_nren"))
            End If
            If reader.Name = "Qp_H_ren" Then
                Qp_H_ren = Val(reader.ReadElementString("Qp_H_ren"))
            End If
            ' The renC2 tags map to the _ComuneC2 properties. Only H and W have this third value
            ' in the sequence, each right after its ren value.
            If reader.Name = "Qp_H_renC2" Then
                Qp_H_ren_ComuneC2 = Val(reader.ReadElementString("Qp_H_renC2"))
            End If

            If reader.Name = "Qp_W_nren" Then
                Qp_W_nren = Val(reader.ReadElementString("Qp_W_nren"))
            End If
            If reader.Name = "Qp_W_ren" Then
                Qp_W_ren = Val(reader.ReadElementString("Qp_W_ren"))
            End If
            If reader.Name = "Qp_W_renC2" Then
                Qp_W_ren_ComuneC2 = Val(reader.ReadElementString("Qp_W_renC2"))
            End If

            If reader.Name = "Qp_C_nren" Then
                Qp_C_nren = Val(reader.ReadElementString("Qp_C_nren"))
            End If
            If reader.Name = "Qp_C_ren" Then
                Qp_C_ren = Val(reader.ReadElementString("Qp_C_ren"))
            End If

            If reader.Name = "Qp_L_nren" Then
                Qp_L_nren = Val(reader.ReadElementString("Qp_L_nren"))
            End If
            If reader.Name = "Qp_L_ren" Then
                Qp_L_ren = Val(reader.ReadElementString("Qp_L_ren"))
            End If

            If reader.Name = "Qp_V_nren" Then
                Qp_V_nren = Val(reader.ReadElementString("Qp_V_nren"))
            End If
            If reader.Name = "Qp_V_ren" Then
                Qp_V_ren = Val(reader.ReadElementString("Qp_V_ren"))
            End If

            If reader.Name = "Qp_T_nren" Then
                Qp_T_nren = Val(reader.ReadElementString("Qp_T_nren"))
            End If
            If reader.Name = "Qp_T_ren" Then
                Qp_T_ren = Val(reader.ReadElementString("Qp_T_ren"))
            End If
            ' 20190517
            If reader.Name = "Qp_H_nren_TRENTO" Then
                ' The three _TRENTO values come after all standard Qp pairs and cover H, W and V
                ' only, nren alone. Their position after the T pair fixes where they must sit in
                ' the document.
                Qp_H_nren_TRENTO = Val(reader.ReadElementString("Qp_H_nren_TRENTO"))
            End If

            If reader.Name = "Qp_W_nren_TRENTO" Then
                Qp_W_nren_TRENTO = Val(reader.ReadElementString("Qp_W_nren_TRENTO"))
            End If
            If reader.Name = "Qp_V_nren_TRENTO" Then
                Qp_V_nren_TRENTO = Val(reader.ReadElementString("Qp_V_nren_TRENTO"))
            End If

            If reader.Name = "SLordaDisperdente" Then
                SLordaDisperdente = Val(reader.ReadElementString("SLordaDisperdente"))
            End If


            ' The untagged SNetta and VLordo elements feed the _H properties, while the C variants
            ' carry an explicit _C suffix. An element named SNetta_H would not match any check
            ' here.
            If reader.Name = "SNetta" Then
                SNetta_H = Val(reader.ReadElementString("SNetta"))
            End If
            If reader.Name = "SNetta_C" Then
                SNetta_C = Val(reader.ReadElementString("SNetta_C"))
            End If


            If reader.Name = "VLordo" Then
                VLordo_H = Val(reader.ReadElementString("VLordo"))
            End If
            If reader.Name = "VLordo_C" Then
                VLordo_C = Val(reader.ReadElementString("VLordo_C"))
            End If

            If reader.Name = "VNetto" Then
                VNetto = Val(reader.ReadElementString("VNetto"))
            End If

            ' Classificazione goes through Val like a measurement. "2" becomes 2 and non-numeric
            ' text becomes 0 without an error, so a bad value is stored silently.
            If reader.Name = "Classificazione" Then
                Classificazione = Val(reader.ReadElementString("Classificazione"))
            End If


            ' 20191016
            If reader.Name = "SubClassificazione" Then
                ' SubClassificazione is read right after Classificazione with the same Val
                ' conversion. When absent it keeps its earlier value rather than being reset.
                SubClassificazione = Val(reader.ReadElementString("SubClassificazione"))
            End If

            If reader.Name = "sommaAreaDisperdente_perCM" Then
                sommaAreaDisperdente_perCM = Val(reader.ReadElementString("sommaAreaDisperdente_perCM"))
            End If

            If reader.Name = "CM_kJ" Then
                CM_kJ = Val(reader.ReadElementString("CM_kJ"))
            End If

            ' These values follow the order Qhnd, Qcnd, QcndZoneRaf, Qhw, Qvnd, Qlnd, Qtnd. Here
            ' the C value comes before W, unlike the Qp block above.
            If reader.Name = "Qhnd" Then
                Qhnd = Val(reader.ReadElementString("Qhnd"))
            End If
            If reader.Name = "Qcnd" Then
                Qcnd = Val(reader.ReadElementString("Qcnd"))
            End If
            '20190605
            If reader.Name = "QcndZoneRaf" Then
                QcndZoneRaf = Val(reader.ReadElementString("QcndZoneRaf"))
            End If

            If reader.Name = "Qhw" Then
                Qhw = Val(reader.ReadElementString("Qhw"))
            End If
            If reader.Name = "Qvnd" Then
                Qvnd = Val(reader.ReadElementString("Qvnd"))
            End If
            If reader.Name = "Qlnd" Then
                Qlnd = Val(reader.ReadElementString("Qlnd"))
            End If
            If reader.Name = "Qtnd" Then
                Qtnd = Val(reader.ReadElementString("Qtnd"))
            End If

            ' The two PRO_RIF reference values exist for H and C only and follow the per-service Q
            ' values.
            If reader.Name = "Qhnd_PRO_RIF" Then
                Qhnd_PRO_RIF = Val(reader.ReadElementString("Qhnd_PRO_RIF"))
            End If

            If reader.Name = "Qcnd_PRO_RIF" Then
                Qcnd_PRO_RIF = Val(reader.ReadElementString("Qcnd_PRO_RIF"))
            End If

            ' Qh_tr_s and Qh_tr_o fill Qh_tr_Serramenti and Qh_tr_Opache. These short tags are the
            ' only names accepted for them, and they must follow the total Qh_tr.
            If reader.Name = "Qh_tr" Then
                Qh_tr = Val(reader.ReadElementString("Qh_tr"))
            End If
            If reader.Name = "Qh_tr_s" Then
                Qh_tr_Serramenti = Val(reader.ReadElementString("Qh_tr_s"))
            End If
            If reader.Name = "Qh_tr_o" Then
                Qh_tr_Opache = Val(reader.ReadElementString("Qh_tr_o"))
            End If
            If reader.Name = "Qh_ve" Then
                Qh_ve = Val(reader.ReadElementString("Qh_ve"))
            End If
            If reader.Name = "Qsol_i_H" Then
                Qsol_i_H = Val(reader.ReadElementString("Qsol_i_H"))
            End If
            If reader.Name = "Qsol_e_H" Then
                Qsol_e_H = Val(reader.ReadElementString("Qsol_e_H"))
            End If
            If reader.Name = "Qi_H" Then
                Qi_H = Val(reader.ReadElementString("Qi_H"))
            End If
            ' The C group carries transmission, ventilation, the two solar values and Qi_C, but no
            ' split of transmission into parts as the H group has.
            If reader.Name = "Qc_tr" Then
                Qc_tr = Val(reader.ReadElementString("Qc_tr"))
            End If
            If reader.Name = "Qc_ve" Then
                Qc_ve = Val(reader.ReadElementString("Qc_ve"))
            End If

            If reader.Name = "Qsol_i_C" Then
                Qsol_i_C = Val(reader.ReadElementString("Qsol_i_C"))
            End If
            If reader.Name = "Qsol_e_C" Then
                Qsol_e_C = Val(reader.ReadElementString("Qsol_e_C"))
            End If

            If reader.Name = "Qi_C" Then
                Qi_C = Val(reader.ReadElementString("Qi_C"))
            End If

            ' For each service the Ep group reads nren, ren, then the limits. Ep_H_Limite, with no
            ' suffix, fills Ep_H_Limite_nren_CER, and Ep_H_Limite_PRO fills Ep_H_Limite_nren_PRO,
            ' so the nren part of these property names is not in the tags.
            If reader.Name = "Ep_H_nren" Then
                Ep_H_nren = Val(reader.ReadElementString("Ep_H_nren"))
            End If
            If reader.Name = "Ep_H_ren" Then
                Ep_H_ren = Val(reader.ReadElementString("Ep_H_ren"))
            End If

            If reader.Name = "Ep_H_Limite" Then
                Ep_H_Limite_nren_CER = Val(reader.ReadElementString("Ep_H_Limite"))
            End If

            If reader.Name = "Ep_H_Limite_PRO" Then
                Ep_H_Limite_nren_PRO = Val(reader.ReadElementString("Ep_H_Limite_PRO"))
            End If

            If reader.Name = "Ep_H_Limite_ren_PRO" Then
                Ep_H_Limite_ren_PRO = Val(reader.ReadElementString("Ep_H_Limite_ren_PRO"))
            End If

            If reader.Name = "Ep_W_nren" Then
                Ep_W_nren = Val(reader.ReadElementString("Ep_W_nren"))
            End If
            If reader.Name = "Ep_W_ren" Then
                Ep_W_ren = Val(reader.ReadElementString("Ep_W_ren"))
            End If
            ' The W limits repeat the H layout: Limite, then Limite_PRO, then Limite_ren_PRO,
            ' mapping to the _nren_CER, _nren_PRO and _ren_PRO properties.
            If reader.Name = "Ep_W_Limite" Then
                Ep_W_Limite_nren_CER = Val(reader.ReadElementString("Ep_W_Limite"))
            End If

            If reader.Name = "Ep_W_Limite_PRO" Then
                Ep_W_Limite_nren_PRO = Val(reader.ReadElementString("Ep_W_Limite_PRO"))
            End If

            If reader.Name = "Ep_W_Limite_ren_PRO" Then
                Ep_W_Limite_ren_PRO = Val(reader.ReadElementString("Ep_W_Limite_ren_PRO"))
            End If

            If reader.Name = "Ep_C_nren" Then
                Ep_C_nren = Val(reader.ReadElementString("Ep_C_nren"))
            End If
            If reader.Name = "Ep_C_ren" Then
                Ep_C_ren = Val(reader.ReadElementString("Ep_C_ren"))
            End If

            ' The C group keeps the same five-step layout as H and W. Each of the five is
            ' optional, but they must keep this relative order.
            If reader.Name = "Ep_C_Limite" Then
                '20191010
                Ep_C_Limite_nren_CER = Val(reader.ReadElementString("Ep_C_Limite"))
            End If

            If reader.Name = "Ep_C_Limite_PRO" Then
                '20191112
                Ep_C_Limite_nren_PRO = Val(reader.ReadElementString("Ep_C_Limite_PRO"))
            End If

            If reader.Name = "Ep_C_Limite_ren_PRO" Then
                '20191112
                Ep_C_Limite_ren_PRO = Val(reader.ReadElementString("Ep_C_Limite_ren_PRO"))
            End If

            ' The L group repeats the layout: nren, ren, Limite, Limite_PRO, Limite_ren_PRO.
            If reader.Name = "Ep_L_nren" Then
                Ep_L_nren = Val(reader.ReadElementString("Ep_L_nren"))
            End If

            If reader.Name = "Ep_L_ren" Then
                Ep_L_ren = Val(reader.ReadElementString("Ep_L_ren"))
            End If

            If reader.Name = "Ep_L_Limite" Then
                Ep_L_Limite_nren_CER = Val(reader.ReadElementString("Ep_L_Limite"))
            End If

            If reader.Name = "Ep_L_Limite_PRO" Then
                Ep_L_Limite_nren_PRO = Val(reader.ReadElementString("Ep_L_Limite_PRO"))
            End If
            If reader.Name = "Ep_L_Limite_ren_PRO" Then
                Ep_L_Limite_ren_PRO = Val(reader.ReadElementString("Ep_L_Limite_ren_PRO"))
            End If

            ' The V group uses the same five tags with the V letter and is followed by T.
            If reader.Name = "Ep_V_nren" Then
                Ep_V_nren = Val(reader.ReadElementString("Ep_V_nren"))
            End If
            If reader.Name = "Ep_V_ren" Then
                Ep_V_ren = Val(reader.ReadElementString("Ep_V_ren"))
            End If
            If reader.Name = "Ep_V_Limite" Then
                Ep_V_Limite_nren_CER = Val(reader.ReadElementString("Ep_V_Limite"))
            End If

            If reader.Name = "Ep_V_Limite_PRO" Then
                Ep_V_Limite_nren_PRO = Val(reader.ReadElementString("Ep_V_Limite_PRO"))
            End If
            If reader.Name = "Ep_V_Limite_ren_PRO" Then
                Ep_V_Limite_ren_PRO = Val(reader.ReadElementString("Ep_V_Limite_ren_PRO"))
            End If

            '20170719
            If reader.Name = "Ep_T_nren" Then
                Ep_T_nren = Val(reader.ReadElementString("Ep_T_nren"))
            End If
            If reader.Name = "Ep_T_ren" Then
                Ep_T_ren = Val(reader.ReadElementString("Ep_T_ren"))
            End If

            ' The T limits are matched on tags spelled Ep_T_Timite, Ep_T_Timite_PRO and
            ' Ep_T_Timite_ren_PRO, and they fill properties spelled with limite or Limite. An
            ' element named Ep_T_Limite would not match these checks.
            If reader.Name = "Ep_T_Timite" Then
                '20170719
                Ep_T_limite_nren_CER = Val(reader.ReadElementString("Ep_T_Timite"))
            End If

            If reader.Name = "Ep_T_Timite_PRO" Then
                '20170719
                Ep_T_Limite_nren_PRO = Val(reader.ReadElementString("Ep_T_Timite_PRO"))
            End If

            If reader.Name = "Ep_T_Timite_ren_PRO" Then
                '20220707
                Ep_T_Limite_ren_PRO = Val(reader.ReadElementString("Ep_T_Timite_ren_PRO"))
            End If

            ' The efficiency values follow a fixed sequence. It runs H tot, nren, ren and limits,
            ' then the two vRIF_tot_PRO entries, then the W set and the HW pair, then the C set,
            ' then the V, L and T totals.
            If reader.Name = "Eta_g_H_tot" Then
                Eta_g_H_tot = Val(reader.ReadElementString("Eta_g_H_tot"))
            End If
            If reader.Name = "Eta_g_H_nren" Then
                Eta_g_H_nren = Val(reader.ReadElementString("Eta_g_H_nren"))
            End If

            If reader.Name = "Eta_g_H_ren" Then
                Eta_g_H_ren = Val(reader.ReadElementString("Eta_g_H_ren"))
            End If

            If reader.Name = "Eta_g_H_limite" Then
                Eta_g_H_limite_nren_CER = Val(reader.ReadElementString("Eta_g_H_limite"))
            End If
            If reader.Name = "Eta_g_H_limite_PRO" Then
                Eta_g_H_limite_nren_PRO = Val(reader.ReadElementString("Eta_g_H_limite_PRO"))
            End If

            If reader.Name = "Eta_g_H_limite_vRIF_tot_PRO" Then
                Eta_g_H_limite_vRIF_tot_PRO = Val(reader.ReadElementString("Eta_g_H_limite_vRIF_tot_PRO"))
            End If

            ' The C vRIF limit is read here among the H values, not with the other C efficiencies
            ' further down. In the document it must follow the H vRIF entry.
            If reader.Name = "Eta_g_C_limite_vRIF_tot_PRO" Then
                Eta_g_C_limite_vRIF_tot_PRO = Val(reader.ReadElementString("Eta_g_C_limite_vRIF_tot_PRO"))
            End If

            If reader.Name = "Eta_g_W_tot" Then
                Eta_g_W_tot = Val(reader.ReadElementString("Eta_g_W_tot"))
            End If
            If reader.Name = "Eta_g_W_nren" Then
                Eta_g_W_nren = Val(reader.ReadElementString("Eta_g_W_nren"))
            End If

            If reader.Name = "Eta_g_W_ren" Then
                Eta_g_W_ren = Val(reader.ReadElementString("Eta_g_W_ren"))
            End If
            If reader.Name = "Eta_g_W_limite" Then
                Eta_g_W_limite_nren_CER = Val(reader.ReadElementString("Eta_g_W_limite"))
            End If

            If reader.Name = "Eta_g_W_limite_PRO" Then
                Eta_g_W_limite_nren_PRO = Val(reader.ReadElementString("Eta_g_W_limite_PRO"))
            End If

            ' The HW tags fill the _Legge192 properties. Tag and property names differ, and only
            ' nren and ren exist for HW.
            If reader.Name = "Eta_g_HW_nren" Then
                Eta_g_HW_nren_Legge192 = Val(reader.ReadElementString("Eta_g_HW_nren"))
            End If
            If reader.Name = "Eta_g_HW_ren" Then
                Eta_g_HW_ren_Legge192 = Val(reader.ReadElementString("Eta_g_HW_ren"))
            End If

            If reader.Name = "Eta_g_C_tot" Then
                Eta_g_C_tot = Val(reader.ReadElementString("Eta_g_C_tot"))
            End If

            If reader.Name = "Eta_g_C_nren" Then
                Eta_g_C_nren = Val(reader.ReadElementString("Eta_g_C_nren"))
            End If

            If reader.Name = "Eta_g_C_ren" Then
                Eta_g_C_ren = Val(reader.ReadElementString("Eta_g_C_ren"))
            End If
            ' Eta_g_C_Limite and Eta_g_C_Limite_PRO fill the nren _CER and _PRO properties, the
            ' same mapping used for the H and W limits.
            If reader.Name = "Eta_g_C_Limite" Then
                Eta_g_C_Limite_nren_CER = Val(reader.ReadElementString("Eta_g_C_Limite"))
            End If

            If reader.Name = "Eta_g_C_Limite_PRO" Then
                Eta_g_C_Limite_nren_PRO = Val(reader.ReadElementString("Eta_g_C_Limite_PRO"))
            End If

            If reader.Name = "Eta_g_V_tot" Then
                Eta_g_V_tot = Val(reader.ReadElementString("Eta_g_V_tot"))
            End If

            If reader.Name = "Eta_g_L_tot" Then
                Eta_g_L_tot = Val(reader.ReadElementString("Eta_g_L_tot"))
            End If

            If reader.Name = "Eta_g_T_tot" Then
                '20170719
                Eta_g_T_tot = Val(reader.ReadElementString("Eta_g_T_tot"))
            End If

            ' The two day counts are read heating first, then cooling, each through Val.
            If reader.Name = "ggTotaliRiscaldamento" Then
                ggTotaliRiscaldamento = Val(reader.ReadElementString("ggTotaliRiscaldamento"))
            End If


            If reader.Name = "ggTotaliRaffrescamento" Then
                ggTotaliRaffrescamento = Val(reader.ReadElementString("ggTotaliRaffrescamento"))
            End If

            ' The two total efficiencies, e then rg, are read between the day counts and the split
            ' efficiencies.
            If reader.Name = "Eta_tot_e" Then
                Eta_tot_e = Val(reader.ReadElementString("Eta_tot_e"))
            End If

            If reader.Name = "Eta_tot_rg" Then
                Eta_tot_rg = Val(reader.ReadElementString("Eta_tot_rg"))
            End If

            ' The split efficiencies are read d, s, gn for H, then the same three for W. There is
            ' no C set in this sequence.
            If reader.Name = "Eta_g_d_H" Then
                Eta_g_d_H = Val(reader.ReadElementString("Eta_g_d_H"))
            End If

            If reader.Name = "Eta_g_s_H" Then
                Eta_g_s_H = Val(reader.ReadElementString("Eta_g_s_H"))
            End If
            If reader.Name = "Eta_g_gn_H" Then
                Eta_g_gn_H = Val(reader.ReadElementString("Eta_g_gn_H"))
            End If
            If reader.Name = "Eta_g_d_W" Then
                Eta_g_d_W = Val(reader.ReadElementString("Eta_g_d_W"))
            End If

            If reader.Name = "Eta_g_s_W" Then
                Eta_g_s_W = Val(reader.ReadElementString("Eta_g_s_W"))
            End If
            If reader.Name = "Eta_g_gn_W" Then
                Eta_g_gn_W = Val(reader.ReadElementString("Eta_g_gn_W"))
            End If
            '20180703
            If reader.Name = "energiaElettricaProdotta_H" Then
                ' The produced electric and thermal energy pairs are read H then W, electric
                ' before thermal.
                energiaElettricaProdotta_H = Val(reader.ReadElementString("energiaElettricaProdotta_H"))
            End If
            If reader.Name = "energiaElettricaProdotta_W" Then
                energiaElettricaProdotta_W = Val(reader.ReadElementString("energiaElettricaProdotta_W"))
            End If
            'end 20180703

            If reader.Name = "energiaTermicaProdotta_H" Then
                energiaTermicaProdotta_H = Val(reader.ReadElementString("energiaTermicaProdotta_H"))
            End If
            If reader.Name = "energiaTermicaProdotta_W" Then
                energiaTermicaProdotta_W = Val(reader.ReadElementString("energiaTermicaProdotta_W"))
            End If

            If reader.Name = "Qhw_Solare" Then
                Qhw_Solare = Val(reader.ReadElementString("Qhw_Solare"))
            End If

            ' Qaux and FabbElettRete are each read H then W, followed by the two solar thermal
            ' percentages in the same order.
            If reader.Name = "Qaux_H" Then
                Qaux_H = Val(reader.ReadElementString("Qaux_H"))
            End If
            If reader.Name = "Qaux_W" Then
                Qaux_W = Val(reader.ReadElementString("Qaux_W"))
            End If

            If reader.Name = "FabbElettRete_H" Then
                FabbElettRete_H = Val(reader.ReadElementString("FabbElettRete_H"))
            End If
            If reader.Name = "FabbElettRete_W" Then
                FabbElettRete_W = Val(reader.ReadElementString("FabbElettRete_W"))
            End If

            If reader.Name = "Percentuale_SolareTermico_H" Then
                Percentuale_SolareTermico_H = Val(reader.ReadElementString("Percentuale_SolareTermico_H"))
            End If
            If reader.Name = "Percentuale_SolareTermico_W" Then
                Percentuale_SolareTermico_W = Val(reader.ReadElementString("Percentuale_SolareTermico_W"))
            End If

            ' The Qp_i block lists, per fuel, the nren value then the ren value, running through
            ' the fuel list for H and then the same list for W. The BIOMASSA tags fill the
            ' _BIOMASSA_SOLIDA properties.
            If reader.Name = "Qp_i_nren_GAS_NATURALE_H" Then
                Qp_i_nren_GAS_NATURALE_H = Val(reader.ReadElementString("Qp_i_nren_GAS_NATURALE_H"))
            End If

            If reader.Name = "Qp_i_ren_GAS_NATURALE_H" Then
                Qp_i_ren_GAS_NATURALE_H = Val(reader.ReadElementString("Qp_i_ren_GAS_NATURALE_H"))
            End If
            If reader.Name = "Qp_i_nren_GASOLIO_H" Then
                Qp_i_nren_GASOLIO_H = Val(reader.ReadElementString("Qp_i_nren_GASOLIO_H"))
            End If
            If reader.Name = "Qp_i_ren_GASOLIO_H" Then
                Qp_i_ren_GASOLIO_H = Val(reader.ReadElementString("Qp_i_ren_GASOLIO_H"))
            End If
            If reader.Name = "Qp_i_nren_GPL_H" Then
                Qp_i_nren_GPL_H = Val(reader.ReadElementString("Qp_i_nren_GPL_H"))
            End If
            If reader.Name = "Qp_i_ren_GPL_H" Then
                Qp_i_ren_GPL_H = Val(reader.ReadElementString("Qp_i_ren_GPL_H"))
            End If
            If reader.Name = "Qp_i_nren_OLIO_COMBUSTIBILE_H" Then
                Qp_i_nren_OLIO_COMBUSTIBILE_H = Val(reader.ReadElementString("Qp_i_nren_OLIO_COMBUSTIBILE_H"))
            End If
            If reader.Name = "Qp_i_ren_OLIO_COMBUSTIBILE_H" Then
                Qp_i_ren_OLIO_COMBUSTIBILE_H = Val(reader.ReadElementString("Qp_i_ren_OLIO_COMBUSTIBILE_H"))
            End If
            If reader.Name = "Qp_i_nren_BIOMASSA_H" Then
                Qp_i_nren_BIOMASSA_SOLIDA_H = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_H"))
            End If
            If reader.Name = "Qp_i_ren_BIOMASSA_H" Then
                Qp_i_ren_BIOMASSA_SOLIDA_H = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_H"))
            End If
            If reader.Name = "Qp_i_nren_TELERISCALDAMENTO_H" Then
                Qp_i_nren_TELERISCALDAMENTO_H = Val(reader.ReadElementString("Qp_i_nren_TELERISCALDAMENTO_H"))
            End If
            If reader.Name = "Qp_i_ren_TELERISCALDAMENTO_H" Then
                Qp_i_ren_TELERISCALDAMENTO_H = Val(reader.ReadElementString("Qp_i_ren_TELERISCALDAMENTO_H"))
            End If
            If reader.Name = "Qp_i_nren_ENERGIA_ELETTRICA_H" Then
                Qp_i_nren_ENERGIA_ELETTRICA_H = Val(reader.ReadElementString("Qp_i_nren_ENERGIA_ELETTRICA_H"))
            End If
            If reader.Name = "Qp_i_ren_ENERGIA_ELETTRICA_H" Then
                Qp_i_ren_ENERGIA_ELETTRICA_H = Val(reader.ReadElementString("Qp_i_ren_ENERGIA_ELETTRICA_H"))
            End If
            If reader.Name = "Qp_i_nren_CARBONE_H" Then
                Qp_i_nren_CARBONE_H = Val(reader.ReadElementString("Qp_i_nren_CARBONE_H"))
            End If
            If reader.Name = "Qp_i_ren_CARBONE_H" Then
                Qp_i_ren_CARBONE_H = Val(reader.ReadElementString("Qp_i_ren_CARBONE_H"))
            End If
            If reader.Name = "Qp_i_nren_TELERAFFRESCAMENTO_H" Then
                Qp_i_nren_TELERAFFRESCAMENTO_H = Val(reader.ReadElementString("Qp_i_nren_TELERAFFRESCAMENTO_H"))
            End If
            If reader.Name = "Qp_i_ren_TELERAFFRESCAMENTO_H" Then
                Qp_i_ren_TELERAFFRESCAMENTO_H = Val(reader.ReadElementString("Qp_i_ren_TELERAFFRESCAMENTO_H"))
            End If

            ' The liquid or gaseous biomass pair and the solid urban waste pair come after the
            ' other fuels for H. The W list repeats this placement.
            If reader.Name = "Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H" Then
                Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H"))
            End If
            If reader.Name = "Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H" Then
                Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H"))
            End If

            If reader.Name = "Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H" Then
                Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H = Val(reader.ReadElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H"))
            End If
            If reader.Name = "Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H" Then
                Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H = Val(reader.ReadElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H"))
            End If

            If reader.Name = "Qp_i_nren_GAS_NATURALE_W" Then
                Qp_i_nren_GAS_NATURALE_W = Val(reader.ReadElementString("Qp_i_nren_GAS_NATURALE_W"))
            End If
            If reader.Name = "Qp_i_ren_GAS_NATURALE_W" Then
                Qp_i_ren_GAS_NATURALE_W = Val(reader.ReadElementString("Qp_i_ren_GAS_NATURALE_W"))
            End If
            If reader.Name = "Qp_i_nren_GASOLIO_W" Then
                Qp_i_nren_GASOLIO_W = Val(reader.ReadElementString("Qp_i_nren_GASOLIO_W"))
            End If
            If reader.Name = "Qp_i_ren_GASOLIO_W" Then
                Qp_i_ren_GASOLIO_W = Val(reader.ReadElementString("Qp_i_ren_GASOLIO_W"))
            End If
            If reader.Name = "Qp_i_nren_GPL_W" Then
                Qp_i_nren_GPL_W = Val(reader.ReadElementString("Qp_i_nren_GPL_W"))
            End If
            If reader.Name = "Qp_i_ren_GPL_W" Then
                Qp_i_ren_GPL_W = Val(reader.ReadElementString("Qp_i_ren_GPL_W"))
            End If
            If reader.Name = "Qp_i_nren_OLIO_COMBUSTIBILE_W" Then
                Qp_i_nren_OLIO_COMBUSTIBILE_W = Val(reader.ReadElementString("Qp_i_nren_OLIO_COMBUSTIBILE_W"))
            End If
            If reader.Name = "Qp_i_ren_OLIO_COMBUSTIBILE_W" Then
                Qp_i_ren_OLIO_COMBUSTIBILE_W = Val(reader.ReadElementString("Qp_i_ren_OLIO_COMBUSTIBILE_W"))
            End If
            ' The W BIOMASSA tags also map to the _SOLIDA properties, as for H.
            If reader.Name = "Qp_i_nren_BIOMASSA_W" Then
                Qp_i_nren_BIOMASSA_SOLIDA_W = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_W"))
            End If
            If reader.Name = "Qp_i_ren_BIOMASSA_W" Then
                Qp_i_ren_BIOMASSA_SOLIDA_W = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_W"))
            End If
            If reader.Name = "Qp_i_nren_TELERISCALDAMENTO_W" Then
                Qp_i_nren_TELERISCALDAMENTO_W = Val(reader.ReadElementString("Qp_i_nren_TELERISCALDAMENTO_W"))
            End If
            If reader.Name = "Qp_i_ren_TELERISCALDAMENTO_W" Then
                Qp_i_ren_TELERISCALDAMENTO_W = Val(reader.ReadElementString("Qp_i_ren_TELERISCALDAMENTO_W"))
            End If
            If reader.Name = "Qp_i_nren_ENERGIA_ELETTRICA_W" Then
                Qp_i_nren_ENERGIA_ELETTRICA_W = Val(reader.ReadElementString("Qp_i_nren_ENERGIA_ELETTRICA_W"))
            End If
            If reader.Name = "Qp_i_ren_ENERGIA_ELETTRICA_W" Then
                Qp_i_ren_ENERGIA_ELETTRICA_W = Val(reader.ReadElementString("Qp_i_ren_ENERGIA_ELETTRICA_W"))
            End If
            If reader.Name = "Qp_i_nren_CARBONE_W" Then
                Qp_i_nren_CARBONE_W = Val(reader.ReadElementString("Qp_i_nren_CARBONE_W"))
            End If
            If reader.Name = "Qp_i_ren_CARBONE_W" Then
                Qp_i_ren_CARBONE_W = Val(reader.ReadElementString("Qp_i_ren_CARBONE_W"))
            End If
            If reader.Name = "Qp_i_nren_TELERAFFRESCAMENTO_W" Then
                Qp_i_nren_TELERAFFRESCAMENTO_W = Val(reader.ReadElementString("Qp_i_nren_TELERAFFRESCAMENTO_W"))
            End If
            If reader.Name = "Qp_i_ren_TELERAFFRESCAMENTO_W" Then
                Qp_i_ren_TELERAFFRESCAMENTO_W = Val(reader.ReadElementString("Qp_i_ren_TELERAFFRESCAMENTO_W"))
            End If

            If reader.Name = "Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W" Then
                Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W"))
            End If
            If reader.Name = "Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W" Then
                Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W"))
            End If

            If reader.Name = "Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W" Then
                Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W = Val(reader.ReadElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W"))
            End If
            If reader.Name = "Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W" Then
                Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W = Val(reader.ReadElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W"))
            End If

            ' Qdel_i holds one value per fuel with no nren or ren split. It is read for H, then W,
            ' then C in the same fuel order, and the BIOMASSA tags again fill the _SOLIDA
            ' properties.
            If reader.Name = "Qdel_i_GAS_NATURALE_H" Then
                Qdel_i_GAS_NATURALE_H = Val(reader.ReadElementString("Qdel_i_GAS_NATURALE_H"))
            End If
            If reader.Name = "Qdel_i_GASOLIO_H" Then
                Qdel_i_GASOLIO_H = Val(reader.ReadElementString("Qdel_i_GASOLIO_H"))
            End If
            If reader.Name = "Qdel_i_GPL_H" Then
                Qdel_i_GPL_H = Val(reader.ReadElementString("Qdel_i_GPL_H"))
            End If
            If reader.Name = "Qdel_i_OLIO_COMBUSTIBILE_H" Then
                Qdel_i_OLIO_COMBUSTIBILE_H = Val(reader.ReadElementString("Qdel_i_OLIO_COMBUSTIBILE_H"))
            End If
            If reader.Name = "Qdel_i_BIOMASSA_H" Then
                Qdel_i_BIOMASSA_SOLIDA_H = Val(reader.ReadElementString("Qdel_i_BIOMASSA_H"))
            End If
            If reader.Name = "Qdel_i_TELERISCALDAMENTO_H" Then
                Qdel_i_TELERISCALDAMENTO_H = Val(reader.ReadElementString("Qdel_i_TELERISCALDAMENTO_H"))
            End If
            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_H" Then
                Qdel_i_ENERGIA_ELETTRICA_H = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_H"))
            End If
            If reader.Name = "Qdel_i_CARBONE_H" Then
                Qdel_i_CARBONE_H = Val(reader.ReadElementString("Qdel_i_CARBONE_H"))
            End If
            If reader.Name = "Qdel_i_TELERAFFRESCAMENTO_H" Then
                Qdel_i_TELERAFFRESCAMENTO_H = Val(reader.ReadElementString("Qdel_i_TELERAFFRESCAMENTO_H"))
            End If

            If reader.Name = "Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H" Then
                Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H = Val(reader.ReadElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H"))
            End If

            If reader.Name = "Qdel_i_RIFIUTI_SOLIDI_URBANI_H" Then
                Qdel_i_RIFIUTI_SOLIDI_URBANI_H = Val(reader.ReadElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_H"))
            End If

            If reader.Name = "Qdel_i_GAS_NATURALE_W" Then
                Qdel_i_GAS_NATURALE_W = Val(reader.ReadElementString("Qdel_i_GAS_NATURALE_W"))
            End If
            If reader.Name = "Qdel_i_GASOLIO_W" Then
                Qdel_i_GASOLIO_W = Val(reader.ReadElementString("Qdel_i_GASOLIO_W"))
            End If
            If reader.Name = "Qdel_i_GPL_W" Then
                Qdel_i_GPL_W = Val(reader.ReadElementString("Qdel_i_GPL_W"))
            End If
            If reader.Name = "Qdel_i_OLIO_COMBUSTIBILE_W" Then
                Qdel_i_OLIO_COMBUSTIBILE_W = Val(reader.ReadElementString("Qdel_i_OLIO_COMBUSTIBILE_W"))
            End If
            If reader.Name = "Qdel_i_BIOMASSA_W" Then
                Qdel_i_BIOMASSA_SOLIDA_W = Val(reader.ReadElementString("Qdel_i_BIOMASSA_W"))
            End If
            If reader.Name = "Qdel_i_TELERISCALDAMENTO_W" Then
                Qdel_i_TELERISCALDAMENTO_W = Val(reader.ReadElementString("Qdel_i_TELERISCALDAMENTO_W"))
            End If
            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_W" Then
                Qdel_i_ENERGIA_ELETTRICA_W = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_W"))
            End If
            If reader.Name = "Qdel_i_CARBONE_W" Then
                Qdel_i_CARBONE_W = Val(reader.ReadElementString("Qdel_i_CARBONE_W"))
            End If
            If reader.Name = "Qdel_i_TELERAFFRESCAMENTO_W" Then
                Qdel_i_TELERAFFRESCAMENTO_W = Val(reader.ReadElementString("Qdel_i_TELERAFFRESCAMENTO_W"))
            End If

            If reader.Name = "Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W" Then
                Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W = Val(reader.ReadElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W"))
            End If

            If reader.Name = "Qdel_i_RIFIUTI_SOLIDI_URBANI_W" Then
                Qdel_i_RIFIUTI_SOLIDI_URBANI_W = Val(reader.ReadElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_W"))
            End If

            If reader.Name = "Qdel_i_GAS_NATURALE_C" Then
                Qdel_i_GAS_NATURALE_C = Val(reader.ReadElementString("Qdel_i_GAS_NATURALE_C"))
            End If
            If reader.Name = "Qdel_i_GASOLIO_C" Then
                Qdel_i_GASOLIO_C = Val(reader.ReadElementString("Qdel_i_GASOLIO_C"))
            End If
            If reader.Name = "Qdel_i_GPL_C" Then
                Qdel_i_GPL_C = Val(reader.ReadElementString("Qdel_i_GPL_C"))
            End If
            If reader.Name = "Qdel_i_OLIO_COMBUSTIBILE_C" Then
                Qdel_i_OLIO_COMBUSTIBILE_C = Val(reader.ReadElementString("Qdel_i_OLIO_COMBUSTIBILE_C"))
            End If
            If reader.Name = "Qdel_i_BIOMASSA_C" Then
                Qdel_i_BIOMASSA_SOLIDA_C = Val(reader.ReadElementString("Qdel_i_BIOMASSA_C"))
            End If
            If reader.Name = "Qdel_i_TELERISCALDAMENTO_C" Then
                Qdel_i_TELERISCALDAMENTO_C = Val(reader.ReadElementString("Qdel_i_TELERISCALDAMENTO_C"))
            End If
            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_C" Then
                Qdel_i_ENERGIA_ELETTRICA_C = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_C"))
            End If
            If reader.Name = "Qdel_i_CARBONE_C" Then
                Qdel_i_CARBONE_C = Val(reader.ReadElementString("Qdel_i_CARBONE_C"))
            End If
            If reader.Name = "Qdel_i_TELERAFFRESCAMENTO_C" Then
                Qdel_i_TELERAFFRESCAMENTO_C = Val(reader.ReadElementString("Qdel_i_TELERAFFRESCAMENTO_C"))
            End If

            If reader.Name = "Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C" Then
                Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C = Val(reader.ReadElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C"))
            End If

            If reader.Name = "Qdel_i_RIFIUTI_SOLIDI_URBANI_C" Then
                Qdel_i_RIFIUTI_SOLIDI_URBANI_C = Val(reader.ReadElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_C"))
            End If

            ' After the C fuels come the single electricity entries for V, L and T, in that order.
            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_V" Then
                Qdel_i_ENERGIA_ELETTRICA_V = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_V"))
            End If

            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_L" Then
                Qdel_i_ENERGIA_ELETTRICA_L = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_L"))
            End If

            If reader.Name = "Qdel_i_ENERGIA_ELETTRICA_T" Then
                '20181017
                Qdel_i_ENERGIA_ELETTRICA_T = Val(reader.ReadElementString("Qdel_i_ENERGIA_ELETTRICA_T"))
            End If

            ' Heat pump and free cooling deliveries have no service suffix. They sit between the
            ' per-service electricity entries and the solar ones.
            If reader.Name = "Qdel_i_POMPA_DI_CALORE" Then
                Qdel_i_POMPA_DI_CALORE = Val(reader.ReadElementString("Qdel_i_POMPA_DI_CALORE"))
            End If

            If reader.Name = "Qdel_i_FREE_COOLING" Then
                '20180703
                Qdel_i_FREE_COOLING = Val(reader.ReadElementString("Qdel_i_FREE_COOLING"))
            End If

            'BEGIN SOLARE
            If reader.Name = "Qdel_i_SOL" Then
                '20180703
                Qdel_i_SOL = Val(reader.ReadElementString("Qdel_i_SOL"))
            End If

            ' The undivided Qdel_i_SOL value must come first, then H, then W.
            If reader.Name = "Qdel_i_SOL_H" Then
                '20180703
                Qdel_i_SOL_H = Val(reader.ReadElementString("Qdel_i_SOL_H"))
            End If

            If reader.Name = "Qdel_i_SOL_W" Then
                '20180703
                Qdel_i_SOL_W = Val(reader.ReadElementString("Qdel_i_SOL_W"))
            End If
            'END SOLARE

            'BEGIN FOTOVOLTAICO
            If reader.Name = "Qdel_i_PHV" Then
                '20180703
                Qdel_i_PHV = Val(reader.ReadElementString("Qdel_i_PHV"))
            End If

            ' Photovoltaic delivered values run undivided, then H, W, C, T, V, L. The exported
            ' values that follow use the same service order with no undivided entry.
            If reader.Name = "Qdel_i_PHV_H" Then
                '20180703
                Qdel_i_PHV_H = Val(reader.ReadElementString("Qdel_i_PHV_H"))
            End If

            If reader.Name = "Qdel_i_PHV_W" Then
                '20180703
                Qdel_i_PHV_W = Val(reader.ReadElementString("Qdel_i_PHV_W"))
            End If
            If reader.Name = "Qdel_i_PHV_C" Then
                '20180703
                Qdel_i_PHV_C = Val(reader.ReadElementString("Qdel_i_PHV_C"))
            End If
            If reader.Name = "Qdel_i_PHV_T" Then
                '20180703
                Qdel_i_PHV_T = Val(reader.ReadElementString("Qdel_i_PHV_T"))
            End If
            If reader.Name = "Qdel_i_PHV_V" Then
                '20180703
                Qdel_i_PHV_V = Val(reader.ReadElementString("Qdel_i_PHV_V"))
            End If
            If reader.Name = "Qdel_i_PHV_L" Then
                '20180703
                Qdel_i_PHV_L = Val(reader.ReadElementString("Qdel_i_PHV_L"))
            End If

            If reader.Name = "Qdel_i_EXP_PHV_H" Then
                '20180703
                Qdel_i_EXP_PHV_H = Val(reader.ReadElementString("Qdel_i_EXP_PHV_H"))
            End If

            If reader.Name = "Qdel_i_EXP_PHV_W" Then
                '20180703
                Qdel_i_EXP_PHV_W = Val(reader.ReadElementString("Qdel_i_EXP_PHV_W"))
            End If
            If reader.Name = "Qdel_i_EXP_PHV_C" Then
                '20180703
                Qdel_i_EXP_PHV_C = Val(reader.ReadElementString("Qdel_i_EXP_PHV_C"))
            End If
            If reader.Name = "Qdel_i_EXP_PHV_T" Then
                '20180703
                Qdel_i_EXP_PHV_T = Val(reader.ReadElementString("Qdel_i_EXP_PHV_T"))
            End If
            If reader.Name = "Qdel_i_EXP_PHV_V" Then
                '20180703
                Qdel_i_EXP_PHV_V = Val(reader.ReadElementString("Qdel_i_EXP_PHV_V"))
            End If
            If reader.Name = "Qdel_i_EXP_PHV_L" Then
                '20180703
                Qdel_i_EXP_PHV_L = Val(reader.ReadElementString("Qdel_i_EXP_PHV_L"))
            End If

            ' CG export values exist for H and W only. The single exported-electricity total
            ' follows them.
            If reader.Name = "Qdel_i_EXP_CG_H" Then
                '20180703
                Qdel_i_EXP_CG_H = Val(reader.ReadElementString("Qdel_i_EXP_CG_H"))
            End If
            If reader.Name = "Qdel_i_EXP_CG_W" Then
                '20180703
                Qdel_i_EXP_CG_W = Val(reader.ReadElementString("Qdel_i_EXP_CG_W"))
            End If

            If reader.Name = "Qdel_i_EXP_ENERGIA_ELETTRICA" Then
                '20180703
                Qdel_i_EXP_ENERGIA_ELETTRICA = Val(reader.ReadElementString("Qdel_i_EXP_ENERGIA_ELETTRICA"))
            End If
            'END FOTOVOLTAICO

            If reader.Name = "Qp_i_PHV_OnSite_EL_nren_H" Then
                '20180703
                Qp_i_PHV_OnSite_EL_nren_H = Val(reader.ReadElementString("Qp_i_PHV_OnSite_EL_nren_H"))
            End If
            ' On-site photovoltaic primary values go nren then ren for H, then for W. The solar
            ' on-site block below uses the same layout.
            If reader.Name = "Qp_i_PHV_OnSite_EL_ren_H" Then
                '20180703
                Qp_i_PHV_OnSite_EL_ren_H = Val(reader.ReadElementString("Qp_i_PHV_OnSite_EL_ren_H"))
            End If
            If reader.Name = "Qp_i_PHV_OnSite_EL_nren_W" Then
                '20180703
                Qp_i_PHV_OnSite_EL_nren_W = Val(reader.ReadElementString("Qp_i_PHV_OnSite_EL_nren_W"))
            End If
            If reader.Name = "Qp_i_PHV_OnSite_EL_ren_W" Then
                '20180703
                Qp_i_PHV_OnSite_EL_ren_W = Val(reader.ReadElementString("Qp_i_PHV_OnSite_EL_ren_W"))
            End If

            'BEGIN SOLARE
            If reader.Name = "Qp_i_PHV_OnSite_SOL_nren_H" Then
                '20180703
                Qp_i_PHV_OnSite_SOL_nren_H = Val(reader.ReadElementString("Qp_i_PHV_OnSite_SOL_nren_H"))
            End If
            ' The solar on-site values repeat the order H nren, H ren, W nren, W ren.
            If reader.Name = "Qp_i_PHV_OnSite_SOL_ren_H" Then
                '20180703
                Qp_i_PHV_OnSite_SOL_ren_H = Val(reader.ReadElementString("Qp_i_PHV_OnSite_SOL_ren_H"))
            End If
            If reader.Name = "Qp_i_PHV_OnSite_SOL_nren_W" Then
                '20180703
                Qp_i_PHV_OnSite_SOL_nren_W = Val(reader.ReadElementString("Qp_i_PHV_OnSite_SOL_nren_W"))
            End If
            If reader.Name = "Qp_i_PHV_OnSite_SOL_ren_W" Then
                '20180703
                Qp_i_PHV_OnSite_SOL_ren_W = Val(reader.ReadElementString("Qp_i_PHV_OnSite_SOL_ren_W"))
            End If
            'END SOLARE

            If reader.Name = "coefficientePrestazionePompaSICEE" Then
                '20180706
                coefficientePrestazionePompaSICEE = Val(reader.ReadElementString("coefficientePrestazionePompaSICEE"))
            End If

            ' The performance coefficient precedes its normative limit, and both go through Val.
            If reader.Name = "limiteNormativoPrestazionePompaSICEE" Then
                '20180706
                limiteNormativoPrestazionePompaSICEE = Val(reader.ReadElementString("limiteNormativoPrestazionePompaSICEE"))
            End If

            ' The CO2_Generatori tags fill the _2014 properties, and so do the
            ' CO2_EnergiaElettrica tags below. None of the tag names carries that suffix.
            If reader.Name = "CO2_Generatori_H" Then
                CO2_Generatori_H_2014 = Val(reader.ReadElementString("CO2_Generatori_H"))
            End If

            If reader.Name = "CO2_Generatori_W" Then
                CO2_Generatori_W_2014 = Val(reader.ReadElementString("CO2_Generatori_W"))
            End If
            If reader.Name = "CO2_Generatori_C" Then
                CO2_Generatori_C_2014 = Val(reader.ReadElementString("CO2_Generatori_C"))
            End If

            ' Electricity CO2 runs H, W, C, L, V, T here, while the Qdel_i electricity entries run
            ' V, L, T after C.
            If reader.Name = "CO2_EnergiaElettrica_H" Then
                CO2_EnergiaElettrica_H_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_H"))
            End If
            If reader.Name = "CO2_EnergiaElettrica_W" Then
                CO2_EnergiaElettrica_W_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_W"))
            End If
            If reader.Name = "CO2_EnergiaElettrica_C" Then
                CO2_EnergiaElettrica_C_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_C"))
            End If
            If reader.Name = "CO2_EnergiaElettrica_L" Then
                CO2_EnergiaElettrica_L_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_L"))
            End If
            If reader.Name = "CO2_EnergiaElettrica_V" Then
                CO2_EnergiaElettrica_V_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_V"))
            End If
            If reader.Name = "CO2_EnergiaElettrica_T" Then
                '20220707
                CO2_EnergiaElettrica_T_2014 = Val(reader.ReadElementString("CO2_EnergiaElettrica_T"))
            End If

            'CO2

            If reader.Name = "CO2_H" Then
                ' The per-service CO2 totals use the same order H, W, C, L, V, T as the
                ' electricity CO2 values.
                CO2_H = Val(reader.ReadElementString("CO2_H"))
            End If

            If reader.Name = "CO2_W" Then
                CO2_W = Val(reader.ReadElementString("CO2_W"))
            End If
            If reader.Name = "CO2_C" Then
                CO2_C = Val(reader.ReadElementString("CO2_C"))
            End If
            If reader.Name = "CO2_L" Then
                CO2_L = Val(reader.ReadElementString("CO2_L"))
            End If
            If reader.Name = "CO2_V" Then
                CO2_V = Val(reader.ReadElementString("CO2_V"))
            End If
            If reader.Name = "CO2_T" Then
                '20220707
                CO2_T = Val(reader.ReadElementString("CO2_T"))
            End If

            ' EttariBosco and the three Q_sol values ph, th, eo are plain Val reads in this order.
            If reader.Name = "EttariBosco" Then
                EttariBosco = Val(reader.ReadElementString("EttariBosco"))
            End If

            If reader.Name = "Q_sol_ph" Then
                Q_sol_ph = Val(reader.ReadElementString("Q_sol_ph"))
            End If

            If reader.Name = "Q_sol_th" Then
                Q_sol_th = Val(reader.ReadElementString("Q_sol_th"))
            End If

            If reader.Name = "Q_sol_eo" Then
                Q_sol_eo = Val(reader.ReadElementString("Q_sol_eo"))
            End If

            'POT_ILL
            If reader.Name = "PotIll" Then
                ' PotIll precedes PotVent, and both are single numeric values.
                PotIll = Val(reader.ReadElementString("PotIll"))
            End If

            'POT_VENT
            If reader.Name = "PotVent" Then
                PotVent = Val(reader.ReadElementString("PotVent"))
            End If

            ' The three factors are read H, C, W, not H, W, C.
            If reader.Name = "fattoreH" Then
                fattoreH = Val(reader.ReadElementString("fattoreH"))
            End If

            If reader.Name = "fattoreC" Then
                fattoreC = Val(reader.ReadElementString("fattoreC"))
            End If

            If reader.Name = "fattoreW" Then
                fattoreW = Val(reader.ReadElementString("fattoreW"))
            End If

            ' Any element named cli is passed over as a whole subtree by Skip, and its content is
            ' not stored. The check appears twice, so up to two consecutive cli elements are
            ' discarded; a third stays current and blocks every check after it.
            If reader.Name = "cli" Then
                reader.Skip()

            End If

            ' Second pass of the same skip, for a consecutive second cli element.
            If reader.Name = "cli" Then
                reader.Skip()

            End If

            'Immagini
            Certificazione_Legge90 = New clCertificazione_Immagini_Legge90

            ' A fresh image object replaces the previous one and then parses its own part from the
            ' current position. It must leave the reader on the following sibling, because the
            ' Trento object and the central-unit blocks continue from there.
            Certificazione_Legge90.ReadXml(reader)


            Certificazione_Legge90_TRENTO = New clCertificazione_Immagini_Legge90_Trento

            ' Also replaced unconditionally and read right after the first image object, so the
            ' two image parts must appear consecutively and in this order.
            Certificazione_Legge90_TRENTO.ReadXml(reader)


            Dim UI_Undip_CentrattermicheH_Locale As String
            ' Each service has its own filter string, empty by default. When the dictionary is
            ' Nothing the string stays empty and no central unit of that service is filtered out.
            UI_Undip_CentrattermicheH_Locale = ""

            If Dizio_UI_CT_H IsNot Nothing Then

                ' On a missing key, TryGetValue sets the string to Nothing. The later VB
                ' comparison with "" treats Nothing as equal to the empty string, so a missing key
                ' also disables filtering and Contains is never reached.
                Dizio_UI_CT_H.TryGetValue(GUID_CER_locale, UI_Undip_CentrattermicheH_Locale)

            End If

            Dim UI_Undip_CentrattermicheW_Locale As String
            UI_Undip_CentrattermicheW_Locale = ""

            If Dizio_UI_CT_W IsNot Nothing Then

                ' Same lookup for the W filter, keyed by the pre-load GUID.
                Dizio_UI_CT_W.TryGetValue(GUID_CER_locale, UI_Undip_CentrattermicheW_Locale)

            End If

            Dim UI_Undip_CentrattermicheC_Locale As String
            UI_Undip_CentrattermicheC_Locale = ""

            If Dizio_UI_CT_C IsNot Nothing Then

                ' Same lookup for the C filter.
                Dizio_UI_CT_C.TryGetValue(GUID_CER_locale, UI_Undip_CentrattermicheC_Locale)

            End If
            'RISCALDAMENTO
            CentraliTermiche_H = New cl_CollezioneCentraleTermica

            ' The H collection is recreated before the check, so a document without the container
            ' yields an empty collection, not the units of an earlier load. ReadStartElement
            ' without a name consumes whichever of the two container names is current.
            If reader.Name = "CentraliTermiche_H" Or reader.Name = "CT_H" Then

                reader.ReadStartElement() 'consuma <CentraliTermiche_H> o <CT_H>

                ' Loops while the current node is a CT element. The first node with another name,
                ' normally the container's end tag, ends the loop.
                While (reader.Name = "CT") 'consumo ogni <CT>

                    reader.ReadStartElement("CT")

                    ' Each CT is built into a fresh object. Its G or GUID, GSIH or GUID_SI_H, N
                    ' and Qnd elements are each optional but must come in this order.
                    Dim out As New cl_CentraleTermica

                    Dim UI_Undip_CentraleTermicaH As Boolean
                    ' A unit is kept by default and dropped only by the filter test after the
                    ' per-index values.
                    UI_Undip_CentraleTermicaH = True

                    If reader.Name = "G" Or reader.Name = "GUID" Then
                        out.GUID = reader.ReadElementString()

                    End If

                    If reader.Name = "GSIH" Or reader.Name = "GUID_SI_H" Then
                        out.GUID_SI_H = reader.ReadElementString()

                    End If

                    If reader.Name = "N" Then
                        out.Nome = reader.ReadElementString()

                    End If


                    If reader.Name = "Qnd" Then
                        out.outH.Qnd = Val(reader.ReadElementString())


                    End If

                    ' The index runs 0 to 11, twelve steps, and each step tests Qgn, QgnIn, Qel,
                    ' QelCG for that index. The document must interleave by index: Qgn0, QgnIn0,
                    ' Qel0, QelCG0, Qgn1 and so on. If all twelve Qgn came first, each step would
                    ' read only its Qgn, and the loop would end with QgnIn0 current and unread.
                    For index As Short = 0 To 11

                        If reader.Name = "Qgn" & index Then

                            ' Passing reader.Name to ReadElementString repeats the check just
                            ' made, so it cannot fail on the name. The target arrays are indexed
                            ' by the same 0 to 11 counter.
                            out.outH.Qgn_out(index) = Val(reader.ReadElementString(reader.Name))

                        End If

                        If reader.Name = "QgnIn" & index Then

                            out.outH.Qgn_in_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))

                        End If

                        If reader.Name = "Qel" & index Then

                            out.outH.Qel_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))

                        End If

                        If reader.Name = "QelCG" & index Then

                            out.outH.Qel_CG_out(index) = Val(reader.ReadElementString(reader.Name))

                        End If


                    Next

                    ' The filter is a substring test. With the filter text "AAA;BBB", a unit whose
                    ' GUID is "BBB" is kept and one whose GUID is "CCC" is dropped. The GUID is
                    ' matched anywhere in the text, not as a separate entry.
                    If UI_Undip_CentrattermicheH_Locale <> "" Then
                        If UI_Undip_CentrattermicheH_Locale.Contains(out.GUID) = False Then
                            UI_Undip_CentraleTermicaH = False

                        End If

                    End If


                    ' The three generator collections are read even for a unit that will be
                    ' dropped, because their elements lie inside this CT and must be consumed
                    ' before its end tag. The DB, XML, CALCOLO order is the order their subtrees
                    ' must have.
                    out.generatori_DB = New clCollezioneGeneratore_DB
                    out.generatori_DB.ReadXml(reader)

                    out.generatori_XML = New clCollezioneGeneratoreBase_XML
                    out.generatori_XML.ReadXml(reader)

                    out.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013
                    out.generatori_CALCOLO.ReadXml(reader)


                    ' Runs only after the DB and XML collections are loaded, and receives both
                    ' together with the unit GUID. It runs for dropped units as well.
                    Carica_GeneratoriXML_DaFilesXML(out.GUID, out.generatori_XML, out.generatori_DB)

                    If UI_Undip_CentraleTermicaH = True Then

                        CentraliTermiche_H.Add(out)

                    End If

                    ' Consumes the CT end tag. If anything inside the CT was left unread, the
                    ' reader is not on the end tag and this call raises, stopping the load.
                    reader.ReadEndElement()

                    ' Clears only the loop variable; a unit already added stays in the collection.
                    out = Nothing

                End While

                ' The end check is conditional because an empty container such as <CT_H/> has no
                ' end tag. ReadStartElement has already moved past it, the loop does not run, and
                ' the reader is on the next sibling.
                If (reader.Name = "CT_H" Or reader.Name = "CentraliTermiche_H") Then
                    reader.ReadEndElement()
                End If

            End If

            'ACQUA CALDA SANITARIA
            CentraliTermiche_W = New cl_CollezioneCentraleTermica

            ' The W block mirrors the H block, with GSIW or GUID_SI_W for the system GUID and the
            ' outW arrays as targets. It is a separate copy, so a change to one block is not
            ' picked up by the others.
            If reader.Name = "CentraliTermiche_W" Or reader.Name = "CT_W" Then

                reader.ReadStartElement() 'consuma <CentraliTermiche_W> o <CT_W>
                While (reader.Name = "CT") 'consumo ogni <CT>

                    reader.ReadStartElement("CT")

                    Dim out As New cl_CentraleTermica

                    Dim UI_Undip_CentraleTermicaW As Boolean
                    UI_Undip_CentraleTermicaW = True

                    If reader.Name = "G" Or reader.Name = "GUID" Then
                        out.GUID = reader.ReadElementString()

                    End If

                    If reader.Name = "GSIW" Or reader.Name = "GUID_SI_W" Then
                        out.GUID_SI_W = reader.ReadElementString()

                    End If

                    If reader.Name = "N" Then
                        out.Nome = reader.ReadElementString()

                    End If


                    If reader.Name = "Qnd" Then
                        out.outW.Qnd = Val(reader.ReadElementString())


                    End If

                    ' Same interleaved per-index order as the H block, filling the outW arrays.
                    For index As Short = 0 To 11

                        If reader.Name = "Qgn" & index Then

                            out.outW.Qgn_out(index) = Val(reader.ReadElementString(reader.Name))

                        End If

                        If reader.Name = "QgnIn" & index Then

                            out.outW.Qgn_in_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))

                        End If
                        If reader.Name = "Qel" & index Then

                            out.outW.Qel_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))
                        End If
                        If reader.Name = "QelCG" & index Then

                            out.outW.Qel_CG_out(index) = Val(reader.ReadElementString(reader.Name))
                        End If

                    Next


                    ' The filter uses the W string looked up under the pre-load GUID, with the
                    ' same substring test as for H.
                    If UI_Undip_CentrattermicheW_Locale <> "" Then

                        If UI_Undip_CentrattermicheW_Locale.Contains(out.GUID) = False Then
                            UI_Undip_CentraleTermicaW = False

                        End If

                    End If

                    ' Read for every unit, kept or not, so the CT end tag is reached.
                    out.generatori_DB = New clCollezioneGeneratore_DB
                    out.generatori_DB.ReadXml(reader)

                    out.generatori_XML = New clCollezioneGeneratoreBase_XML
                    out.generatori_XML.ReadXml(reader)

                    out.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013
                    out.generatori_CALCOLO.ReadXml(reader)

                    Carica_GeneratoriXML_DaFilesXML(out.GUID, out.generatori_XML, out.generatori_DB)

                    If UI_Undip_CentraleTermicaW = True Then

                        CentraliTermiche_W.Add(out)

                    End If

                    reader.ReadEndElement()

                    out = Nothing
                End While

                ' Conditional for the same reason as in the H block: an empty W container has no
                ' end tag.
                If (reader.Name = "CT_W" Or reader.Name = "CentraliTermiche_W") Then
                    reader.ReadEndElement()
                End If


            End If

            'RAFFRESCAMENTO
            CentraliTermiche_C = New cl_CollezioneCentraleTermica

            ' The C block repeats the pattern with GSIC or GUID_SI_C and the outC arrays. Its CT
            ' elements carry the same per-index tags as H and W.
            If reader.Name = "CentraliTermiche_C" Or reader.Name = "CT_C" Then

                reader.ReadStartElement() 'consuma <CentraliTermiche_C> o <CT_C>
                While (reader.Name = "CT") 'consumo ogni <CT>

                    reader.ReadStartElement("CT")

                    Dim out As New cl_CentraleTermica

                    Dim UI_Undip_CentraleTermicaC As Boolean
                    UI_Undip_CentraleTermicaC = True

                    If reader.Name = "G" Or reader.Name = "GUID" Then
                        out.GUID = reader.ReadElementString()

                    End If


                    If reader.Name = "GSIC" Or reader.Name = "GUID_SI_C" Then
                        out.GUID_SI_C = reader.ReadElementString()

                    End If

                    If reader.Name = "N" Then
                        out.Nome = reader.ReadElementString()

                    End If


                    If reader.Name = "Qnd" Then
                        out.outC.Qnd = Val(reader.ReadElementString())


                    End If

                    For index As Short = 0 To 11

                        If reader.Name = "Qgn" & index Then

                            out.outC.Qgn_out(index) = Val(reader.ReadElementString(reader.Name))

                        End If

                        If reader.Name = "QgnIn" & index Then

                            out.outC.Qgn_in_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))

                        End If
                        If reader.Name = "Qel" & index Then

                            out.outC.Qel_Primario_nren(index) = Val(reader.ReadElementString(reader.Name))
                        End If
                        If reader.Name = "QelCG" & index Then

                            out.outC.Qel_CG_out(index) = Val(reader.ReadElementString(reader.Name))
                        End If

                    Next

                    ' Same substring filter, using the C string.
                    If UI_Undip_CentrattermicheC_Locale <> "" Then
                        If UI_Undip_CentrattermicheC_Locale.Contains(out.GUID) = False Then
                            UI_Undip_CentraleTermicaC = False

                        End If

                    End If


                    out.generatori_DB = New clCollezioneGeneratore_DB
                    out.generatori_DB.ReadXml(reader)

                    out.generatori_XML = New clCollezioneGeneratoreBase_XML
                    out.generatori_XML.ReadXml(reader)

                    out.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013
                    out.generatori_CALCOLO.ReadXml(reader)


                    ' As in the other blocks, this runs whether or not the unit passes the filter.
                    Carica_GeneratoriXML_DaFilesXML(out.GUID, out.generatori_XML, out.generatori_DB)

                    If UI_Undip_CentraleTermicaC = True Then
                        CentraliTermiche_C.Add(out)

                    End If

                    reader.ReadEndElement()

                    out = Nothing
                End While

                ' An empty C container has no end tag, so this is skipped for it.
                If (reader.Name = "CT_C" Or reader.Name = "CentraliTermiche_C") Then
                    reader.ReadEndElement()
                End If

            End If

            ' ResidenzialeCENED2 gets the element text through the implicit Boolean conversion. It
            ' is reset to False when neither tag is present, so it does not carry over from an
            ' earlier load.
            If reader.Name = "RCD2" Or reader.Name = "ResidenzialeCENED2" Then
                ResidenzialeCENED2 = reader.ReadElementString()
            Else
                ResidenzialeCENED2 = False
            End If
            ' The two CENED2 quantities keep their previous values when absent, unlike the flag
            ' above, and must follow it in the order QrW then Qrgl.
            If reader.Name = "QrWCD2" Or reader.Name = "QrW_CENED2" Then
                QrW_CENED2 = Val(reader.ReadElementString())


            End If
            If reader.Name = "QrglCD2" Or reader.Name = "Qrgl_CENED2" Then
                Qrgl_CENED2 = Val(reader.ReadElementString())

            End If

            ' Closes </clCertificazione_OUTPUT>. If any element was left unread, the reader is not
            ' on the end tag and ReadEndElement raises an XmlException, which reaches the caller.
            reader.ReadEndElement()

        End If

    End Sub

End Class
