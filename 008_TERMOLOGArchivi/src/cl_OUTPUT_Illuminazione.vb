' Holds the monthly results of an interior and an exterior lighting calculation, each quantity as
' twelve slots indexed 0 to 11, with seasonal totals summed on demand by read-only properties.
' Each class has two XML forms: the XmlSerializer attributes map members to short names such as
' o1, while ReadXml and WriteXml use long element names with the slot index appended, for example
' Dc3. WriteXml skips zero values and ReadXml leaves a field alone when its element is absent, so
' calling Azzera before ReadXml keeps stale values from a previous calculation out of the result.
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization
Imports System.Xml

Namespace Global.TERMOLOG.Archivi
''' <summary>
''' Under XmlSerializer the scalar properties become attributes o3, o4 and so on, and each array
''' becomes twelve repeated elements with the same name, for example twelve o1 elements in index
''' order.
''' </summary>
<XmlRoot("IllI_Out")>
<Serializable>
Public Class cl_OUTPUT_Illuminazione_Interna
    <XmlElement("o1")> Public Qill_int_p(11) As Single ' di picco
    <XmlElement("o2")> Public prodotto_Fshob_per_AreaNetta(11) As Single ' media 
    <XmlAttribute("o3")> Public Property AreaTotaleVetri As Single
    <XmlAttribute("o4")> Public Property AreaTotaleSerramenti As Single
    <XmlAttribute("o5")> Public Property FGDF As Single
    <XmlAttribute("o6")> Public Property I_T As Single
    <XmlElement("o7")> Public I_O(11) As Single
    <XmlElement("o8")> Public Dc(11) As Single
    <XmlElement("o9")> Public D_percentuale(11) As Single
    ''' <summary>
    ''' Holds values of the input class's E_D enumeration; the hand-written XML stores them as
    ''' numbers through Str and reads them back through Val.
    ''' </summary>
    <XmlElement("o10")> Public D(11) As cl_INPUT_Illuminazione.E_D
    <XmlElement("o11")> Public a(11) As Single
    <XmlElement("o12")> Public b(11) As Single
    <XmlElement("o13")> Public FD_s(11) As Single
    <XmlElement("o14")> Public FD_c(11) As Single
    <XmlElement("o15")> Public CD_s(11) As Single
    <XmlElement("o16")> Public F_asterisco(11) As Single
    <XmlElement("o17")> Public Disavanzo(11) As Single
    <XmlElement("o18")> Public NGiorni(11) As Single
    <XmlElement("o19")> Public Redistribuzione(11) As Single
    <XmlElement("o20")> Public FD(11) As Single
    <XmlElement("o21")> Public tD(11) As Single
    <XmlElement("o22")> Public tN(11) As Single
    <XmlAttribute("o23")> Public Property FC As Single
    <XmlAttribute("o24")> Public Property Fa As Single
    <XmlAttribute("o25")> Public Property Foc As Single
    <XmlAttribute("o26")> Public Property Fo As Single
    <XmlAttribute("o27")> Public Property TauD65 As Single 'Transmissione solare
    <XmlElement("o28")> Public Qill_int_m(11) As Single ' media 
    ''' <summary>
    ''' The seasonal totals add the twelve Single slots into a Double; for example, tN values of 100
    ''' in every slot give 1200.
    ''' </summary>
    Public ReadOnly Property tN_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += tN(i)
            Next
            Return X
        End Get
    End Property
    Public ReadOnly Property tD_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += tD(i)
            Next
            Return X
        End Get
    End Property
    ''' <summary>
    ''' Equals Qill_int_m_Stagionale plus Qill_int_p_Stagionale, because each slot adds its mean
    ''' part and its peak part.
    ''' </summary>
    Public ReadOnly Property Qill_int_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += Qill_int_m(i) + Qill_int_p(i)
            Next
            Return X
        End Get
    End Property
    ''' <summary>
    ''' As the default property, an instance can be indexed directly, for example x(2) returns
    ''' Qill_int_m(2) + Qill_int_p(2); an index outside 0 to 11 raises IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Qill_int(nMese As Integer) As Double
        Get
            Return Qill_int_m(nMese) + Qill_int_p(nMese)
        End Get
    End Property
    Public ReadOnly Property Qill_int_m_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += Qill_int_m(i)
            Next
            Return X
        End Get
    End Property
    Public ReadOnly Property Qill_int_p_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += Qill_int_p(i)
            Next
            Return X
        End Get
    End Property
    Public ReadOnly Property NGiorni_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += NGiorni(i)
            Next
            Return X
        End Get
    End Property
    Public ReadOnly Property Disavanzo_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += Disavanzo(i)
            Next
            Return X
        End Get
    End Property
    ''' <summary>
    ''' Resets every scalar and every slot to zero, or to the enum's zero value for D, so that the
    ''' next calculation or read starts from a blank state; the count of 12 matches the declared
    ''' bounds of 11.
    ''' </summary>
    Sub Azzera()
        ' If any Array.Clear fails, for example on an array set to Nothing, execution moves on to
        ' the next line, so the remaining members are still reset.
        On Error Resume Next
        Array.Clear(prodotto_Fshob_per_AreaNetta, 0, 12)
        Array.Clear(Qill_int_p, 0, 12)
        AreaTotaleVetri = 0
        AreaTotaleSerramenti = 0
        FGDF = 0
        I_T = 0
        Array.Clear(I_O, 0, 12)
        Array.Clear(Dc, 0, 12)
        Array.Clear(D_percentuale, 0, 12)
        Array.Clear(D, 0, 12)
        Array.Clear(a, 0, 12)
        Array.Clear(b, 0, 12)
        Array.Clear(FD_s, 0, 12)
        Array.Clear(FD_c, 0, 12)
        Array.Clear(CD_s, 0, 12)
        Array.Clear(F_asterisco, 0, 12)
        Array.Clear(Disavanzo, 0, 12)
        Array.Clear(NGiorni, 0, 12)
        Array.Clear(Redistribuzione, 0, 12)
        Array.Clear(FD, 0, 12)
        Array.Clear(tD, 0, 12)
        Array.Clear(tN, 0, 12)
        FC = 0
        Fa = 0
        Foc = 0
        Fo = 0
        TauD65 = 0
        Array.Clear(Qill_int_m, 0, 12)
    End Sub
    Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        ' When the reader is not on this element, nothing is consumed and every field keeps its
        ' value.
        If reader.Name = "cl_OUTPUT_Illuminazione_Interna" Then
            reader.ReadStartElement("cl_OUTPUT_Illuminazione_Interna")
            ' Each check looks only at the reader's current element and never loops back, so
            ' elements are read only when they come in the order WriteXml writes them. An element
            ' that is absent simply fails its check. Val reads the dot-decimal text that Str
            ' writes and skips the leading space Str puts before positive numbers.
            If reader.Name = "AreaTotaleVetri" Then AreaTotaleVetri = Val(reader.ReadElementString("AreaTotaleVetri"))
            If reader.Name = "AreaTotaleSerramenti" Then AreaTotaleSerramenti = Val(reader.ReadElementString("AreaTotaleSerramenti"))
            If reader.Name = "FGDF" Then FGDF = Val(reader.ReadElementString("FGDF"))
            If reader.Name = "I_T" Then I_T = Val(reader.ReadElementString("I_T"))
            If reader.Name = "FC" Then FC = Val(reader.ReadElementString("FC"))
            If reader.Name = "Fa" Then Fa = Val(reader.ReadElementString("Fa"))
            If reader.Name = "Foc" Then Foc = Val(reader.ReadElementString("Foc"))
            If reader.Name = "Fo" Then Fo = Val(reader.ReadElementString("Fo"))
            If reader.Name = "TauD65" Then TauD65 = Val(reader.ReadElementString("TauD65"))
            ' Inside each slot the checks follow WriteXml's per-slot order, so the XML interleaves
            ' all quantities of slot 0, then all of slot 1, and so on, not one quantity for all
            ' twelve slots.
            For i = 0 To 11
                If reader.Name = "prodotto_Fshob_per_AreaNetta" & i.ToString Then prodotto_Fshob_per_AreaNetta(i) = Val(reader.ReadElementString("prodotto_Fshob_per_AreaNetta" & i.ToString))
                If reader.Name = "Qill_int_p" & i.ToString Then Qill_int_p(i) = Val(reader.ReadElementString("Qill_int_p" & i.ToString))

                If reader.Name = "I_O" & i.ToString Then I_O(i) = Val(reader.ReadElementString("I_O" & i.ToString))
                If reader.Name = "Dc" & i.ToString Then Dc(i) = Val(reader.ReadElementString("Dc" & i.ToString))
                If reader.Name = "D_percentuale" & i.ToString Then D_percentuale(i) = Val(reader.ReadElementString("D_percentuale" & i.ToString))
                If reader.Name = "D" & i.ToString Then D(i) = Val(reader.ReadElementString("D" & i.ToString))
                If reader.Name = "a" & i.ToString Then a(i) = Val(reader.ReadElementString("a" & i.ToString))
                If reader.Name = "b" & i.ToString Then b(i) = Val(reader.ReadElementString("b" & i.ToString))
                If reader.Name = "FD_s" & i.ToString Then FD_s(i) = Val(reader.ReadElementString("FD_s" & i.ToString))
                If reader.Name = "FD_c" & i.ToString Then FD_c(i) = Val(reader.ReadElementString("FD_c" & i.ToString))
                If reader.Name = "CD_s" & i.ToString Then CD_s(i) = Val(reader.ReadElementString("CD_s" & i.ToString))
                If reader.Name = "F_asterisco" & i.ToString Then F_asterisco(i) = Val(reader.ReadElementString("F_asterisco" & i.ToString))
                If reader.Name = "Disavanzo" & i.ToString Then Disavanzo(i) = Val(reader.ReadElementString("Disavanzo" & i.ToString))
                If reader.Name = "NGiorni" & i.ToString Then NGiorni(i) = Val(reader.ReadElementString("NGiorni" & i.ToString))
                If reader.Name = "Redistribuzione" & i.ToString Then Redistribuzione(i) = Val(reader.ReadElementString("Redistribuzione" & i.ToString))
                If reader.Name = "FD" & i.ToString Then FD(i) = Val(reader.ReadElementString("FD" & i.ToString))
                If reader.Name = "tD" & i.ToString Then tD(i) = Val(reader.ReadElementString("tD" & i.ToString))
                If reader.Name = "tN" & i.ToString Then tN(i) = Val(reader.ReadElementString("tN" & i.ToString))
                If reader.Name = "Qill_int_m" & i.ToString Then Qill_int_m(i) = Val(reader.ReadElementString("Qill_int_m" & i.ToString))
            Next
            ' Consumes the closing tag so the reader stands after this block. Because of On Error
            ' Resume Next, an element the checks did not consume makes this call fail without
            ' stopping the method.
            reader.ReadEndElement()
        End If
    End Sub
    Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_OUTPUT_Illuminazione_Interna")
        ' Scalars are written only when greater than zero, so a zero or negative scalar leaves no
        ' element and ReadXml keeps that field's current value.
        If AreaTotaleVetri > 0 Then writer.WriteElementString("AreaTotaleVetri", Str(AreaTotaleVetri))
        If AreaTotaleSerramenti > 0 Then writer.WriteElementString("AreaTotaleSerramenti", Str(AreaTotaleSerramenti))
        If FGDF > 0 Then writer.WriteElementString("FGDF", Str(FGDF))
        If I_T > 0 Then writer.WriteElementString("I_T", Str(I_T))
        If FC > 0 Then writer.WriteElementString("FC", Str(FC))
        If Fa > 0 Then writer.WriteElementString("Fa", Str(Fa))
        If Foc > 0 Then writer.WriteElementString("Foc", Str(Foc))
        If Fo > 0 Then writer.WriteElementString("Fo", Str(Fo))
        If TauD65 > 0 Then writer.WriteElementString("TauD65", Str(TauD65))
        ' Slot values are written when different from zero, negatives included, with the index
        ' appended to the name, such as NGiorni0 to NGiorni11.
        For i = 0 To 11
            If prodotto_Fshob_per_AreaNetta(i) <> 0 Then writer.WriteElementString("prodotto_Fshob_per_AreaNetta" & i.ToString, Str(prodotto_Fshob_per_AreaNetta(i)))
            If Qill_int_p(i) <> 0 Then writer.WriteElementString("Qill_int_p" & i.ToString, Str(Qill_int_p(i)))

            If I_O(i) <> 0 Then writer.WriteElementString("I_O" & i.ToString, Str(I_O(i)))
            If Dc(i) <> 0 Then writer.WriteElementString("Dc" & i.ToString, Str(Dc(i)))
            If D_percentuale(i) <> 0 Then writer.WriteElementString("D_percentuale" & i.ToString, Str(D_percentuale(i)))
            If D(i) <> 0 Then writer.WriteElementString("D" & i.ToString, Str(D(i)))
            If a(i) <> 0 Then writer.WriteElementString("a" & i.ToString, Str(a(i)))
            If b(i) <> 0 Then writer.WriteElementString("b" & i.ToString, Str(b(i)))
            If FD_s(i) <> 0 Then writer.WriteElementString("FD_s" & i.ToString, Str(FD_s(i)))
            If FD_c(i) <> 0 Then writer.WriteElementString("FD_c" & i.ToString, Str(FD_c(i)))
            If CD_s(i) <> 0 Then writer.WriteElementString("CD_s" & i.ToString, Str(CD_s(i)))
            If F_asterisco(i) <> 0 Then writer.WriteElementString("F_asterisco" & i.ToString, Str(F_asterisco(i)))
            If Disavanzo(i) <> 0 Then writer.WriteElementString("Disavanzo" & i.ToString, Str(Disavanzo(i)))
            If NGiorni(i) <> 0 Then writer.WriteElementString("NGiorni" & i.ToString, Str(NGiorni(i)))
            If Redistribuzione(i) <> 0 Then writer.WriteElementString("Redistribuzione" & i.ToString, Str(Redistribuzione(i)))
            If FD(i) <> 0 Then writer.WriteElementString("FD" & i.ToString, Str(FD(i)))
            If tD(i) <> 0 Then writer.WriteElementString("tD" & i.ToString, Str(tD(i)))
            If tN(i) <> 0 Then writer.WriteElementString("tN" & i.ToString, Str(tN(i)))

            If Qill_int_m(i) <> 0 Then writer.WriteElementString("Qill_int_m" & i.ToString, Str(Qill_int_m(i)))
        Next
        writer.WriteEndElement()
    End Sub
End Class
''' <summary>
''' Same structure as the interior class: two scalar factors and twelve monthly slots, with
''' XmlSerializer names o1 to o3 and long names in the hand-written XML.
''' </summary>
<XmlRoot("IllEst_Out")>
<Serializable>
Public Class cl_OUTPUT_Illuminazione_Esterna
    <XmlAttribute("o1")> Public Property fattoreRiduzioneOraria As Double
    <XmlAttribute("o2")> Public Property frazioneZona As Double
    <XmlElement("o3")> Public Qill_est_m(11) As Double
    ''' <summary>
    ''' Sums the twelve slots; for example, 50 in each slot gives 600.
    ''' </summary>
    ReadOnly Property Qill_est_m_Stagionale As Double
        Get
            Dim X As Double = 0
            For i = 0 To 11
                X += Qill_est_m(i)
            Next
            Return X
        End Get
    End Property
    ''' <summary>
    ''' Sets both factors and all twelve slots to zero so that ReadXml, which skips absent elements,
    ''' does not carry over older values.
    ''' </summary>
    Sub Azzera()
        On Error Resume Next
        fattoreRiduzioneOraria = 0
        frazioneZona = 0
        Array.Clear(Qill_est_m, 0, 12)
    End Sub
    Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        ' As in the interior class, nothing is read unless the reader is on this class's element,
        ' and the two factors must come before the slots.
        If reader.Name = "cl_OUTPUT_Illuminazione_Esterna" Then
            reader.ReadStartElement("cl_OUTPUT_Illuminazione_Esterna")
            If reader.Name = "fattoreRiduzioneOraria" Then fattoreRiduzioneOraria = Val(reader.ReadElementString("fattoreRiduzioneOraria"))
            If reader.Name = "frazioneZona" Then frazioneZona = Val(reader.ReadElementString("frazioneZona"))
            For i = 0 To 11
                ' Passing reader.Name is the same as passing the name just checked, Qill_est_m
                ' plus the index, because the check guarantees they are equal.
                If reader.Name = "Qill_est_m" & i.ToString Then Qill_est_m(i) = Val(reader.ReadElementString(reader.Name))
            Next
            reader.ReadEndElement()
        End If
    End Sub
    Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_OUTPUT_Illuminazione_Esterna")
        ' Unlike the interior class, both factors are always written, zero included, so ReadXml
        ' finds them whenever this block is present.
        writer.WriteElementString("fattoreRiduzioneOraria", Str(fattoreRiduzioneOraria))
        writer.WriteElementString("frazioneZona", Str(frazioneZona))
        For i = 0 To 11
            ' Only non-zero slots are written; a slot with no element stays at whatever value it
            ' had before ReadXml, which is zero after Azzera.
            If Qill_est_m(i) <> 0 Then writer.WriteElementString("Qill_est_m" & i.ToString, Str(Qill_est_m(i)))
        Next
        writer.WriteEndElement()
    End Sub
End Class
End Namespace
