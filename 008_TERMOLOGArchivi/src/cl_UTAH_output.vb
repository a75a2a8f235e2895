''' <summary>
''' Classi per il salvataggio dei dati di output
''' </summary>

<System.Serializable>
<System.Xml.Serialization.XmlRoot("UTAC_Out")>
Public Class cl_UTA_C_OUTPUT
    Implements System.ICloneable

    ''' <summary>
    ''' Each array has upper bound 11, so it holds 12 values at indices 0 to 11. The XmlElement
    ''' names o3 to o7 follow the o1 and o2 used by the attributes, and they apply only when
    ''' XmlSerializer handles the object, not ReadXml and WriteXml.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o3")>
    Public Ht(11) As Double
    <System.Xml.Serialization.XmlElement("o4")>
    Public Qv(11) As Double
    <System.Xml.Serialization.XmlElement("o5")>
    Public Qvmh(11) As Double


    <System.Xml.Serialization.XmlElement("o6")>
    Public Qve_el_Ripresa(11) As Double

    <System.Xml.Serialization.XmlElement("o7")>
    Public Qve_el_Mandata(11) As Double


    ''' <summary>
    ''' Zeroes both percentages and all 12 entries of every array. The count 12 given to Array.Clear
    ''' must match the declared size, and On Error Resume Next lets the remaining clears run if one
    ''' fails.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        Me.VentilatoreRipresa_PercPortataEffettiva = 0
        Me.VentilatoreMandata_PercPortataEffettiva = 0

        Array.Clear(Ht, 0, 12)
        Array.Clear(Qv, 0, 12)
        Array.Clear(Qvmh, 0, 12)
        Array.Clear(Qve_el_Ripresa, 0, 12)
        Array.Clear(Qve_el_Mandata, 0, 12)


    End Sub


    ''' <summary>
    ''' XmlSerializer writes these properties as attributes o1 and o2, while WriteXml writes them as
    ''' child elements named after the property.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("o1")>
    Public Property VentilatoreRipresa_PercPortataEffettiva As Double

    <System.Xml.Serialization.XmlAttribute("o2")>
    Public Property VentilatoreMandata_PercPortataEffettiva As Double


    ''' <summary>
    ''' Reads the block written by WriteXml. It acts only when the reader sits on a cl_UTA_C_OUTPUT
    ''' element; otherwise nothing is consumed and every field keeps its value. Any read or parse
    ''' error is skipped, which can leave the object partly filled.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "cl_UTA_C_OUTPUT" Then
            reader.ReadStartElement("cl_UTA_C_OUTPUT")

            ' A field is read only if the current element has its name, so an absent element
            ' leaves the field unchanged.
            If reader.Name = "VentilatoreRipresa_PercPortataEffettiva" Then Me.VentilatoreRipresa_PercPortataEffettiva = Val(reader.ReadElementString("VentilatoreRipresa_PercPortataEffettiva"))
            If reader.Name = "VentilatoreMandata_PercPortataEffettiva" Then Me.VentilatoreMandata_PercPortataEffettiva = Val(reader.ReadElementString("VentilatoreMandata_PercPortataEffettiva"))

            ' WriteXml interleaves the arrays by index: Ht, Qv, Qvmh, Qve_el_Ripresa and
            ' Qve_el_Mandata for index 0, then the same five for index 1. Each pass therefore
            ' consumes at most one element of each name, in that order, into slot k.
            For k As Integer = 0 To 11
                If reader.Name = "Ht" Then Ht(k) = Val(reader.ReadElementString("Ht"))
                If reader.Name = "Qv" Then Qv(k) = Val(reader.ReadElementString("Qv"))
                If reader.Name = "Qvmh" Then Qvmh(k) = Val(reader.ReadElementString("Qvmh"))

                If reader.Name = "Qve_el_Ripresa" Then Qve_el_Ripresa(k) = Val(reader.ReadElementString("Qve_el_Ripresa"))
                If reader.Name = "Qve_el_Mandata" Then Qve_el_Mandata(k) = Val(reader.ReadElementString("Qve_el_Mandata"))

            Next
            ' Moves past the closing tag so the caller continues with the next sibling.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes the two percentages, then 60 value elements, five per index. ReadXml depends on
    ''' exactly this order.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("cl_UTA_C_OUTPUT")

        ' Str always uses a period and puts a space before non-negative numbers, so 12.5 becomes "
        ' 12.5". Val reads that back as 12.5 whatever the regional settings.
        writer.WriteElementString("VentilatoreRipresa_PercPortataEffettiva", Str(VentilatoreRipresa_PercPortataEffettiva))
        writer.WriteElementString("VentilatoreMandata_PercPortataEffettiva", Str(VentilatoreMandata_PercPortataEffettiva))

        For k As Integer = 0 To 11
            writer.WriteElementString("Ht", Str(Ht(k)))
            writer.WriteElementString("Qv", Str(Qv(k)))
            writer.WriteElementString("Qvmh", Str(Qvmh(k)))

            writer.WriteElementString("Qve_el_Ripresa", Str(Qve_el_Ripresa(k)))
            writer.WriteElementString("Qve_el_Mandata", Str(Qve_el_Mandata(k)))


        Next

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Delegates the copy to Serializzatore.Clone with the concrete type. Because errors are
    ''' resumed, a failure there makes the function return Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Archivi.cl_UTA_C_OUTPUT))
    End Function

End Class

''' <summary>
''' Follows the pattern of cl_UTA_C_OUTPUT, with a third attribute and nine 12-value arrays whose
''' element names run from o4 to o12.
''' </summary>
<System.Serializable>
<System.Xml.Serialization.XmlRoot("UTAH_Out")>
Public Class cl_UTA_H_OUTPUT
    Implements System.ICloneable

    <System.Xml.Serialization.XmlElement("o4")>
    Public Teta_int_ext(11) As Double
    <System.Xml.Serialization.XmlElement("o5")>
    Public Delta_Teta_e(11) As Double
    <System.Xml.Serialization.XmlElement("o6")>
    Public Teta_in_re(11) As Double
    <System.Xml.Serialization.XmlElement("o7")>
    Public Teta_out_re(11) As Double

    <System.Xml.Serialization.XmlElement("o8")>
    Public Qh_risc_nd(11) As Double

    <System.Xml.Serialization.XmlElement("o9")>
    Public Massa_aria(11) As Double

    <System.Xml.Serialization.XmlElement("o10")>
    Public Qh_hum_el(11) As Double

    <System.Xml.Serialization.XmlElement("o11")>
    Public Qve_el_Ripresa(11) As Double

    <System.Xml.Serialization.XmlElement("o12")>
    Public Qve_el_Mandata(11) As Double


    ''' <summary>
    ''' Clears the three scalars and all nine arrays. An array added to the class must also be
    ''' cleared here, written in WriteXml and read in ReadXml to round-trip.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        Me.VentilatoreRipresa_PercPortataEffettiva = 0
        Me.VentilatoreMandata_PercPortataEffettiva = 0
        Me.EfficienzaEffettiva = 0

        Array.Clear(Teta_int_ext, 0, 12)
        Array.Clear(Delta_Teta_e, 0, 12)
        Array.Clear(Teta_in_re, 0, 12)
        Array.Clear(Teta_out_re, 0, 12)
        Array.Clear(Qh_risc_nd, 0, 12)
        Array.Clear(Massa_aria, 0, 12)
        Array.Clear(Qh_hum_el, 0, 12)
        Array.Clear(Qve_el_Ripresa, 0, 12)
        Array.Clear(Qve_el_Mandata, 0, 12)
    End Sub


    <System.Xml.Serialization.XmlAttribute("o1")>
    Public Property VentilatoreRipresa_PercPortataEffettiva As Double

    <System.Xml.Serialization.XmlAttribute("o2")>
    Public Property VentilatoreMandata_PercPortataEffettiva As Double

    <System.Xml.Serialization.XmlAttribute("o3")>
    Public Property EfficienzaEffettiva As Double


    ''' <summary>
    ''' Reads tolerantly, like the other class: it starts only on a cl_UTA_H_OUTPUT element and
    ''' fills a field only when the next element carries its name.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "cl_UTA_H_OUTPUT" Then
            reader.ReadStartElement("cl_UTA_H_OUTPUT")

            If reader.Name = "VentilatoreRipresa_PercPortataEffettiva" Then Me.VentilatoreRipresa_PercPortataEffettiva = Val(reader.ReadElementString("VentilatoreRipresa_PercPortataEffettiva"))
            If reader.Name = "VentilatoreMandata_PercPortataEffettiva" Then Me.VentilatoreMandata_PercPortataEffettiva = Val(reader.ReadElementString("VentilatoreMandata_PercPortataEffettiva"))
            If reader.Name = "EfficienzaEffettiva" Then Me.EfficienzaEffettiva = Val(reader.ReadElementString("EfficienzaEffettiva"))

            ' Consumes up to nine elements per index, in the order WriteXml emits them. For
            ' example, the second pass stores the second Teta_int_ext through the second
            ' Qve_el_Mandata into slot 1.
            For k As Integer = 0 To 11
                If reader.Name = "Teta_int_ext" Then Teta_int_ext(k) = Val(reader.ReadElementString("Teta_int_ext"))
                If reader.Name = "Delta_Teta_e" Then Delta_Teta_e(k) = Val(reader.ReadElementString("Delta_Teta_e"))
                If reader.Name = "Teta_in_re" Then Teta_in_re(k) = Val(reader.ReadElementString("Teta_in_re"))
                If reader.Name = "Teta_out_re" Then Teta_out_re(k) = Val(reader.ReadElementString("Teta_out_re"))

                If reader.Name = "Qh_risc_nd" Then Qh_risc_nd(k) = Val(reader.ReadElementString("Qh_risc_nd"))
                If reader.Name = "Massa_aria" Then Massa_aria(k) = Val(reader.ReadElementString("Massa_aria"))
                If reader.Name = "Qh_hum_el" Then Qh_hum_el(k) = Val(reader.ReadElementString("Qh_hum_el"))

                If reader.Name = "Qve_el_Ripresa" Then Qve_el_Ripresa(k) = Val(reader.ReadElementString("Qve_el_Ripresa"))
                If reader.Name = "Qve_el_Mandata" Then Qve_el_Mandata(k) = Val(reader.ReadElementString("Qve_el_Mandata"))

            Next
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("cl_UTA_H_OUTPUT")

        writer.WriteElementString("VentilatoreRipresa_PercPortataEffettiva", Str(VentilatoreRipresa_PercPortataEffettiva))
        writer.WriteElementString("VentilatoreMandata_PercPortataEffettiva", Str(VentilatoreMandata_PercPortataEffettiva))
        writer.WriteElementString("EfficienzaEffettiva", Str(EfficienzaEffettiva))

        ' Emits 108 elements, nine for each of the 12 indices, interleaved by index. Changing this
        ' order without changing ReadXml leaves values unread or in the wrong slots.
        For k As Integer = 0 To 11
            writer.WriteElementString("Teta_int_ext", Str(Teta_int_ext(k)))
            writer.WriteElementString("Delta_Teta_e", Str(Delta_Teta_e(k)))
            writer.WriteElementString("Teta_in_re", Str(Teta_in_re(k)))
            writer.WriteElementString("Teta_out_re", Str(Teta_out_re(k)))
            writer.WriteElementString("Qh_risc_nd", Str(Qh_risc_nd(k)))
            writer.WriteElementString("Massa_aria", Str(Massa_aria(k)))
            writer.WriteElementString("Qh_hum_el", Str(Qh_hum_el(k)))

            writer.WriteElementString("Qve_el_Ripresa", Str(Qve_el_Ripresa(k)))
            writer.WriteElementString("Qve_el_Mandata", Str(Qve_el_Mandata(k)))

        Next

        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' Copies through the shared serializer helper with the cl_UTA_H_OUTPUT type. On an error
        ' the function returns Nothing instead of raising.
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Archivi.cl_UTA_H_OUTPUT))
    End Function

End Class
