' Five result containers hold Double values and, in two of them, twelve-slot arrays indexed 0 to
' 11. Each container has two parallel XML mappings. XmlSerializer uses the short attribute and
' element names (o1, o2 and so on), while the hand-written ReadXml and WriteXml use the member
' names themselves as element names. WriteXml opens a wrapper element, writes each nonzero value
' with Str and closes the wrapper. ReadXml expects the reader on that same wrapper and reads the
' values back with Val in the order WriteXml emits them; a missing element leaves its member
' untouched, and Azzero, where a class has it, sets every member back to zero.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio

    ''' <summary>
    ''' Values come in an H group and a C group, each with scalars plus three monthly arrays, and
    ''' the hand-written format writes the whole H group before the C group.
    ''' </summary>
    <Serializable(), XmlRoot("ZR_IUm_Out")> Public Class clZR_OUTPUT_INV_UmDeum

        <XmlAttribute("o1")> Public Property Gwv_Oc As Double
        <XmlAttribute("o2")> Public Property Gwv_a As Double
        <XmlAttribute("o3")> Public Property SOMMA_Gwv_a_Gwv_Oc As Double
        <XmlAttribute("o4")> Public Property Qve_bve_1_H As Double
        <XmlAttribute("o5")> Public Property pvs_int_H As Double
        <XmlAttribute("o6")> Public Property pv_int_H As Double
        <XmlAttribute("o7")> Public Property x_int_H As Double

        ''' <summary>
        ''' The arrays are public fields declared with upper bound 11, so each holds 12 entries, and
        ''' Azzero and both XML methods assume that length. Under XmlSerializer each array becomes
        ''' repeated o8, o9 or o10 elements rather than one wrapped list.
        ''' </summary>
        <XmlElement("o8")> Public Qwv_int_H(11) As Single
        <XmlElement("o9")> Public QH_Wv_ve(11) As Single
        <XmlElement("o10")> Public QH_hum_nd(11) As Single

        <XmlAttribute("o11")> Public Property Qve_bve_1_C As Double
        <XmlAttribute("o12")> Public Property pvs_int_C As Double
        <XmlAttribute("o13")> Public Property pv_int_C As Double
        <XmlAttribute("o14")> Public Property x_int_C As Double
        <XmlElement("o15")> Public Qwv_int_C(11) As Single
        <XmlElement("o16")> Public QC_Wv_ve(11) As Single
        <XmlElement("o17")> Public QC_hum_nd(11) As Single

        ''' <summary>
        ''' The seasonal total is the plain sum of the 12 monthly Single entries, accumulated in a
        ''' Double; for example, 1.5 in every month gives 18. It has no setter, so XmlSerializer
        ''' leaves it out.
        ''' </summary>
        Public ReadOnly Property QH_hum_nd_Stagionale As Double
            Get
                QH_hum_nd_Stagionale = 0
                For i As Int32 = 0 To 11
                    QH_hum_nd_Stagionale = QH_hum_nd_Stagionale + QH_hum_nd(i)
                Next
            End Get
        End Property

        ''' <summary>
        ''' Same sum over the C array, computed from the current contents on each get with nothing
        ''' cached.
        ''' </summary>
        Public ReadOnly Property QC_hum_nd_Stagionale As Double
            Get
                QC_hum_nd_Stagionale = 0
                For i As Int32 = 0 To 11
                    QC_hum_nd_Stagionale = QC_hum_nd_Stagionale + QC_hum_nd(i)
                Next
            End Get
        End Property


        ''' <summary>
        ''' Sets every scalar to zero and clears all six arrays over their 12 slots, so a ReadXml
        ''' that follows leaves zero wherever an element was absent.
        ''' </summary>
        Public Sub Azzero()
            Me.Gwv_Oc = 0
            Me.Gwv_a = 0

            Me.SOMMA_Gwv_a_Gwv_Oc = 0
            Me.Qve_bve_1_H = 0
            Me.pvs_int_H = 0
            Me.pv_int_H = 0
            Me.x_int_H = 0
            Array.Clear(Qwv_int_H, 0, 12)
            Array.Clear(QH_Wv_ve, 0, 12)
            Array.Clear(QH_hum_nd, 0, 12)

            Me.Qve_bve_1_C = 0
            Me.pvs_int_C = 0
            Me.pv_int_C = 0
            Me.x_int_C = 0
            Array.Clear(Qwv_int_C, 0, 12)
            Array.Clear(QC_Wv_ve, 0, 12)
            Array.Clear(QC_hum_nd, 0, 12)
        End Sub

        Public Sub ReadXml(ByVal reader As XmlReader)
            ' With On Error Resume Next a failing statement is skipped and execution goes on at
            ' the next line, so a partly failed read keeps the members already set and leaves the
            ' rest as they were.
            On Error Resume Next

            ' The reader must already be on the wrapper element; otherwise nothing is read and the
            ' reader is not moved.
            If reader.Name = "clZR_OUTPUT_INV_UmDeum" Then
                reader.ReadStartElement("clZR_OUTPUT_INV_UmDeum")

                ' Each check compares the current node name before consuming it, and
                ' ReadElementString then moves to the next node, so elements must arrive in
                ' WriteXml's order. One element out of place makes every later check fail. Val
                ' reads the text Str wrote, for example " 2.5" back to 2.5.
                If reader.Name = "Gwv_Oc" Then Me.Gwv_Oc = Val(reader.ReadElementString("Gwv_Oc"))
                If reader.Name = "Gwv_a" Then Me.Gwv_a = Val(reader.ReadElementString("Gwv_a"))
                If reader.Name = "SOMMA_Gwv_a_Gwv_Oc" Then Me.SOMMA_Gwv_a_Gwv_Oc = Val(reader.ReadElementString("SOMMA_Gwv_a_Gwv_Oc"))
                If reader.Name = "Qve_bve_1_H" Then Me.Qve_bve_1_H = Val(reader.ReadElementString("Qve_bve_1_H"))
                If reader.Name = "pvs_int_H" Then Me.pvs_int_H = Val(reader.ReadElementString("pvs_int_H"))
                If reader.Name = "pv_int_H" Then Me.pv_int_H = Val(reader.ReadElementString("pv_int_H"))
                If reader.Name = "x_int_H" Then Me.x_int_H = Val(reader.ReadElementString("x_int_H"))
                ' Reads the three arrays interleaved per index, as the write loop writes them:
                ' Qwv_int_H0, QH_Wv_ve0, QH_hum_nd0, then index 1. If a zero entry was omitted,
                ' its check fails and the next name is tried on the same node.
                For i As Int32 = 0 To 11
                    If reader.Name = "Qwv_int_H" & i Then Me.Qwv_int_H(i) = Val(reader.ReadElementString("Qwv_int_H" & i))
                    If reader.Name = "QH_Wv_ve" & i Then Me.QH_Wv_ve(i) = Val(reader.ReadElementString("QH_Wv_ve" & i))
                    If reader.Name = "QH_hum_nd" & i Then Me.QH_hum_nd(i) = Val(reader.ReadElementString("QH_hum_nd" & i))
                Next
                If reader.Name = "Qve_bve_1_C" Then Me.Qve_bve_1_C = Val(reader.ReadElementString("Qve_bve_1_C"))
                If reader.Name = "pvs_int_C" Then Me.pvs_int_C = Val(reader.ReadElementString("pvs_int_C"))
                If reader.Name = "pv_int_C" Then Me.pv_int_C = Val(reader.ReadElementString("pv_int_C"))
                If reader.Name = "x_int_C" Then Me.x_int_C = Val(reader.ReadElementString("x_int_C"))
                For i As Int32 = 0 To 11
                    If reader.Name = "Qwv_int_C" & i Then Me.Qwv_int_C(i) = Val(reader.ReadElementString("Qwv_int_C" & i))
                    If reader.Name = "QC_Wv_ve" & i Then Me.QC_Wv_ve(i) = Val(reader.ReadElementString("QC_Wv_ve" & i))
                    If reader.Name = "QC_hum_nd" & i Then Me.QC_hum_nd(i) = Val(reader.ReadElementString("QC_hum_nd" & i))
                Next

                ' The end tag is consumed only when the reader has actually reached it; after a
                ' stopped read the reader stays inside the block.
                If reader.Name = "clZR_OUTPUT_INV_UmDeum" Then reader.ReadEndElement()
            End If
        End Sub


        ''' <summary>
        ''' Zero values are not written, which is why ReadXml tolerates missing elements. Str always
        ''' uses a period as decimal separator and puts a leading space before non-negative numbers,
        ''' so the text does not depend on the current culture.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_INV_UmDeum")
            If Me.Gwv_Oc <> 0 Then writer.WriteElementString("Gwv_Oc", Str(Me.Gwv_Oc))
            If Me.Gwv_a <> 0 Then writer.WriteElementString("Gwv_a", Str(Me.Gwv_a))
            If Me.SOMMA_Gwv_a_Gwv_Oc <> 0 Then writer.WriteElementString("SOMMA_Gwv_a_Gwv_Oc", Str(Me.SOMMA_Gwv_a_Gwv_Oc))
            If Me.Qve_bve_1_H <> 0 Then writer.WriteElementString("Qve_bve_1_H", Str(Me.Qve_bve_1_H))
            If Me.pvs_int_H <> 0 Then writer.WriteElementString("pvs_int_H", Str(Me.pvs_int_H))
            If Me.pv_int_H <> 0 Then writer.WriteElementString("pv_int_H", Str(Me.pv_int_H))
            If Me.x_int_H <> 0 Then writer.WriteElementString("x_int_H", Str(Me.x_int_H))

            ' Each array element name is the field name plus its index, for example QH_hum_nd3 for
            ' index 3.
            For i As Int32 = 0 To 11
                If Me.Qwv_int_H(i) <> 0 Then writer.WriteElementString("Qwv_int_H" & i, Str(Me.Qwv_int_H(i)))
                If Me.QH_Wv_ve(i) <> 0 Then writer.WriteElementString("QH_Wv_ve" & i, Str(Me.QH_Wv_ve(i)))
                If Me.QH_hum_nd(i) <> 0 Then writer.WriteElementString("QH_hum_nd" & i, Str(Me.QH_hum_nd(i)))
            Next

            If Me.Qve_bve_1_C <> 0 Then writer.WriteElementString("Qve_bve_1_C", Str(Me.Qve_bve_1_C))
            If Me.pvs_int_C <> 0 Then writer.WriteElementString("pvs_int_C", Str(Me.pvs_int_C))
            If Me.pv_int_C <> 0 Then writer.WriteElementString("pv_int_C", Str(Me.pv_int_C))
            If Me.x_int_C <> 0 Then writer.WriteElementString("x_int_C", Str(Me.x_int_C))

            For i As Int32 = 0 To 11
                If Me.Qwv_int_C(i) <> 0 Then writer.WriteElementString("Qwv_int_C" & i, Str(Me.Qwv_int_C(i)))
                If Me.QC_Wv_ve(i) <> 0 Then writer.WriteElementString("QC_Wv_ve" & i, Str(Me.QC_Wv_ve(i)))
                If Me.QC_hum_nd(i) <> 0 Then writer.WriteElementString("QC_hum_nd" & i, Str(Me.QC_hum_nd(i)))
            Next


            writer.WriteEndElement()
        End Sub
    End Class


    ''' <summary>
    ''' The wrapper element written and expected here is clZR_OUTPUT_INV_Ventilazione, without the
    ''' class-name suffix, while XmlSerializer uses ZR_IV_Out.
    ''' </summary>
    <Serializable(), XmlRoot("ZR_IV_Out")> Public Class clZR_OUTPUT_INV_Ventilazione_2013

        <XmlAttribute("o1")> Public Property n50 As Double
        <XmlAttribute("o2")> Public Property e As Double
        <XmlAttribute("o3")> Public Property f As Double
        <XmlAttribute("o4")> Public Property n_segnato As Double

        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next

            If reader.Name = "clZR_OUTPUT_INV_Ventilazione" Then
                reader.ReadStartElement("clZR_OUTPUT_INV_Ventilazione")

                ' Same check-then-read pattern as above, in the fixed order n50, e, f, n_segnato.
                If reader.Name = "n50" Then Me.n50 = Val(reader.ReadElementString("n50"))
                If reader.Name = "e" Then Me.e = Val(reader.ReadElementString("e"))
                If reader.Name = "f" Then Me.f = Val(reader.ReadElementString("f"))
                If reader.Name = "n_segnato" Then Me.n_segnato = Val(reader.ReadElementString("n_segnato"))

                If reader.Name = "clZR_OUTPUT_INV_Ventilazione" Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_INV_Ventilazione")
            If Me.n50 <> 0 Then writer.WriteElementString("n50", Str(Me.n50))
            If Me.e <> 0 Then writer.WriteElementString("e", Str(Me.e))
            If Me.f <> 0 Then writer.WriteElementString("f", Str(Me.f))
            If Me.n_segnato <> 0 Then writer.WriteElementString("n_segnato", Str(Me.n_segnato))
            writer.WriteEndElement()
        End Sub
    End Class

    <Serializable(), XmlRoot("ZR_PH_Out")> Public Class clZR_OUTPUT_PRO_H
        <XmlAttribute("o1")> Public Property Vprimo_mec_inf As Double


        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next

            If reader.Name = "clZR_OUTPUT_PRO_H" Then
                reader.ReadStartElement("clZR_OUTPUT_PRO_H")

                If reader.Name = "Vprimo_mec_inf" Then Me.Vprimo_mec_inf = Val(reader.ReadElementString("Vprimo_mec_inf"))

                ' The closing tag is consumed only when the reader is on an EndElement with this
                ' name, not on a start element that shares it.
                If reader.Name = "clZR_OUTPUT_PRO_H" And reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_PRO_H")
            If Me.Vprimo_mec_inf <> 0 Then writer.WriteElementString("Vprimo_mec_inf", Str(Me.Vprimo_mec_inf))
            writer.WriteEndElement()
        End Sub
    End Class


    ''' <summary>
    ''' Three 12-month arrays and no scalars; here ReadXml takes the month index from the element
    ''' name, not from the loop counter.
    ''' </summary>
    <Serializable(), XmlRoot("ZR_Dur_Out")> Public Class clZR_OUTPUT_Durate_2013
        '   per ogni mese
        <XmlElement("o1")> Public Durata_RISCALDAMENTO(11) As Double
        <XmlElement("o2")> Public Durata_RAFFRESCAMENTO(11) As Double
        <XmlElement("o3")> Public Durata_VENTILAZIONE(11) As Double


        ''' <summary>
        ''' All three arrays are cleared over their full 12 slots.
        ''' </summary>
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Durata_RISCALDAMENTO, 0, 12) : Array.Clear(Durata_RAFFRESCAMENTO, 0, 12) : Array.Clear(Durata_VENTILAZIONE, 0, 12)
        End Sub


        Public Sub ReadXml(ByVal reader As XmlReader)
            ' There is no On Error statement here, so a failure such as a non-numeric suffix or an
            ' index above 11 raises an exception to the caller instead of being skipped.
            If reader.Name = "clZR_OUTPUT_Durate" Then
                reader.ReadStartElement("clZR_OUTPUT_Durate")

                For i As Int32 = 0 To 11
                    ' The element name is taken from the reader itself, and the value goes to the
                    ' month index given by the suffix the name carries.
                    Dim m As Int32
                    ' Example: Durata_RISCALDAMENTO4 minus its 20-character prefix leaves "4", so
                    ' m is 4; the next two prefixes are 21 and 19 characters long. Each pass can
                    ' consume one element per array, so the 12 passes cover up to 36 elements, one
                    ' per slot, even when some months are missing.
                    If reader.Name.StartsWith("Durata_RISCALDAMENTO") Then m = CInt(reader.Name.Substring("Durata_RISCALDAMENTO".Length)) : Me.Durata_RISCALDAMENTO(m) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name.StartsWith("Durata_RAFFRESCAMENTO") Then m = CInt(reader.Name.Substring("Durata_RAFFRESCAMENTO".Length)) : Me.Durata_RAFFRESCAMENTO(m) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name.StartsWith("Durata_VENTILAZIONE") Then m = CInt(reader.Name.Substring("Durata_VENTILAZIONE".Length)) : Me.Durata_VENTILAZIONE(m) = Val(reader.ReadElementString(reader.Name))
                Next

                ' The end tag is consumed only if every listed element was used up within the 12
                ' passes.
                If reader.Name = "clZR_OUTPUT_Durate" Then reader.ReadEndElement()
            End If
        End Sub


        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Durate")

            ' Months are written interleaved per index, the order the reader's passes expect.
            For i As Int32 = 0 To 11
                If Me.Durata_RISCALDAMENTO(i) <> 0 Then writer.WriteElementString("Durata_RISCALDAMENTO" & i, Str(Me.Durata_RISCALDAMENTO(i)))
                If Me.Durata_RAFFRESCAMENTO(i) <> 0 Then writer.WriteElementString("Durata_RAFFRESCAMENTO" & i, Str(Me.Durata_RAFFRESCAMENTO(i)))
                If Me.Durata_VENTILAZIONE(i) <> 0 Then writer.WriteElementString("Durata_VENTILAZIONE" & i, Str(Me.Durata_VENTILAZIONE(i)))
            Next
            writer.WriteEndElement()
        End Sub
    End Class


    ''' <summary>
    ''' Holds one value, mapped to attribute o3.
    ''' </summary>
    <Serializable(), XmlRoot("ZR_Car_Out")> Public Class clZR_OUTPUT_FattoriCarico
        <XmlAttribute("o3")> Public Property FCclima_H As Double


        Public Sub Azzero()
            On Error Resume Next
            Me.FCclima_H = 0
        End Sub

        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next

            If reader.Name = "clZR_OUTPUT_FattoriCarico" Then
                reader.ReadStartElement("clZR_OUTPUT_FattoriCarico")

                ' FV, FV_ACS and the twelve FC_ue elements are read and thrown away, which moves
                ' the reader past them so FCclima and the closing tag can still be reached.
                If reader.Name = "FV" Then reader.ReadElementString("FV")
                If reader.Name = "FV_ACS" Then reader.ReadElementString("FV_ACS")
                ' The element named FCclima fills FCclima_H.
                If reader.Name = "FCclima" Then Me.FCclima_H = Val(reader.ReadElementString("FCclima"))

                For i As Int32 = 0 To 11
                    If reader.Name = "FC_ue" & i Then reader.ReadElementString("FC_ue" & i)
                Next
                ' Unlike the other readers, the end tag is read without checking the position; if
                ' the reader is elsewhere, On Error Resume Next skips the error.
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_FattoriCarico")
            ' Only FCclima is written, so output from this class never contains the elements the
            ' reader discards.
            If Me.FCclima_H <> 0 Then writer.WriteElementString("FCclima", Str(Me.FCclima_H))

            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
