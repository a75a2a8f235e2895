''' <summary>
''' Classe che definisce: 
''' DISTRIBUZIONE 
''' </summary>
<Serializable()> _
Public Class cl_SistemaImpiantistico_W_OUTPUT_Distribuzione
    Implements System.Xml.Serialization.IXmlSerializable
    Implements System.ICloneable

    ''' <summary>
    ''' Scalar kept alongside the monthly arrays. Azzero resets it, Clone copies it through
    ''' MemberwiseClone, and WriteXml always writes it, even when it is zero.
    ''' </summary>
    Public frhWd As Double

    '[kWh] ENERGIA distribuzione 
    ' Ql_W_d(0 = Gennaio , 11 = Dicembre)
    ' Ql_W_d_utenza(0 = Gennaio , 11 = Dicembre)
    ' Ql_W_d_ricircolo(0 = Gennaio , 11 = Dicembre)
    Public Ql_W_d_utenza(11) As Double
    Public Ql_W_d_ricircolo(11) As Double
    Public Ql_W_d(11) As Double
    ''' <summary>
    ''' This array is stored in XML under the element name Qlrh_W_d plus the month index, not under
    ''' its own field name, so ReadXml and WriteXml must keep that name in step.
    ''' </summary>
    Public Qlrh_W_d_TAB(11) As Double
    Public Qlrh_W_d_DETT(11) As Double

    '[kWh] ENERGIA
    Public Qd_W_in(11) As Double

    '[kWh] ENERGIA ausiliari
    Public Qaux_W_d_ricircolo(11) As Double

    '[kWh] ENERGIA accumulo
    Public Qs_W_in(11) As Double

    '[kWh] ENERGIA generazione
    Public Qgn_W_out(11) As Double

    '[][][][][][] DATI UTENTE [][][][][][][][][][][][][][][][][][][][][][][][][][][][][]
    '[-] fattore di vuotamento 
    Public FV As Double

    ''' <summary>
    ''' Resets every field to zero in place, without reallocating. Each array is declared with upper
    ''' bound 11, so clearing 12 elements from index 0 covers every month. ReadXml leaves months
    ''' that are absent from the XML untouched, so a reused object should be cleared here before
    ''' reading into it.
    ''' </summary>
    Public Sub Azzero()
        Me.frhWd = 0

        ' [kWh] ENERGIA distribuzione 
        Array.Clear(Me.Ql_W_d_utenza, 0, 12)
        Array.Clear(Me.Ql_W_d_ricircolo, 0, 12)
        Array.Clear(Me.Ql_W_d, 0, 12)
        Array.Clear(Me.Qlrh_W_d_TAB, 0, 12)
        Array.Clear(Me.Qlrh_W_d_DETT, 0, 12)

        '[kWh] ENERGIA
        Array.Clear(Me.Qd_W_in, 0, 12)

        '[kWh] ENERGIA ausiliari
        Array.Clear(Me.Qaux_W_d_ricircolo, 0, 12)

        '[kWh] ENERGIA accumulo
        Array.Clear(Me.Qs_W_in, 0, 12)

        '[kWh] ENERGIA generazione
        Array.Clear(Me.Qgn_W_out, 0, 12)

        Me.FV = 0
    End Sub

#Region " Proprietà"

    ''' <summary>
    ''' Each _Stagionale property sums the twelve monthly values again on every call, with nothing
    ''' cached. For example, January 10 and February 5 with all other months zero gives 15.
    ''' </summary>
    Public ReadOnly Property Qgn_W_out_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Qgn_W_out(i)
            Next
            Return Tot
        End Get
    End Property
    Public ReadOnly Property Qs_W_in_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Qs_W_in(i)
            Next
            Return Tot
        End Get
    End Property

    Public ReadOnly Property Ql_W_d_utenza_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Ql_W_d_utenza(i)
            Next
            Return Tot
        End Get
    End Property
    Public ReadOnly Property Ql_W_d_ricircolo_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Ql_W_d_ricircolo(i)
            Next
            Return Tot
        End Get
    End Property
    Public ReadOnly Property Ql_W_d_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Ql_W_d(i)
            Next
            Return Tot
        End Get
    End Property

    ''' <summary>
    ''' Sums the array that the XML stores under the Qlrh_W_d names.
    ''' </summary>
    Public ReadOnly Property Qlrh_W_d_TAB_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Qlrh_W_d_TAB(i)
            Next
            Return Tot
        End Get
    End Property


    Public ReadOnly Property Qlrh_W_d_DETT_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Qlrh_W_d_DETT(i)
            Next
            Return Tot
        End Get
    End Property

    Public ReadOnly Property Qaux_W_d_ricircolo_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Qaux_W_d_ricircolo(i)
            Next
            Return Tot
        End Get
    End Property
    Public ReadOnly Property Qd_W_in_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Qd_W_in(i)
            Next
            Return Tot
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Returning Nothing is what IXmlSerializable expects; the XML layout is defined only by
    ''' ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function


    ''' <summary>
    ''' Reads only when the reader is positioned on cl_OUTPUT_Distribuzione_SI_W; otherwise the
    ''' object and the reader are left as they were. On Error Resume Next skips any failing step, so
    ''' bad input leaves fields at their previous values instead of raising an error.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Proprietà 
        If reader.Name = "cl_OUTPUT_Distribuzione_SI_W" Then

            reader.ReadStartElement("cl_OUTPUT_Distribuzione_SI_W")

            ' frhWd and FV must come first and in this order, matching WriteXml, because each test
            ' looks only at the current node.
            If reader.Name = "frhWd" Then Me.frhWd = Val(reader.ReadElementString("frhWd"))

            If reader.Name = "FV" Then Me.FV = Val(reader.ReadElementString("FV"))

            ' For each month the nine names are tested in the same order WriteXml emits them. An
            ' element omitted because its value was zero simply fails its test. Example: if month
            ' 3 has only Ql_W_d3, the third test reads it, the later tests for month 3 see
            ' Ql_W_d_utenza4 or whatever comes next and fail, and month 4 then picks it up.
            For h As Int32 = 0 To 11

                ' Val reads a period as the decimal separator and ignores the leading space that
                ' Str puts before non-negative numbers, so " 12.5" reads back as 12.5.
                If reader.Name = "Ql_W_d_utenza" & h Then Me.Ql_W_d_utenza(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ql_W_d_ricircolo" & h Then Me.Ql_W_d_ricircolo(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ql_W_d" & h Then Me.Ql_W_d(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qlrh_W_d" & h Then Me.Qlrh_W_d_TAB(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qlrh_W_d_DETT" & h Then Me.Qlrh_W_d_DETT(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qaux_W_d_ricircolo" & h Then Me.Qaux_W_d_ricircolo(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qd_W_in" & h Then Me.Qd_W_in(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qs_W_in" & h Then Me.Qs_W_in(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qgn_W_out" & h Then Me.Qgn_W_out(h) = Val(reader.ReadElementString(reader.Name))

            Next
            ' Consumes the closing tag, so the caller's reader continues after this object.
            reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' frhWd and FV are always written, so this element always has content. Monthly values equal to
    ''' zero are omitted, and ReadXml restores them only if the target object already holds zero
    ''' there.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        Dim h As Int32

        writer.WriteStartElement("cl_OUTPUT_Distribuzione_SI_W")

        ' Str always uses a period as the decimal separator, whatever the culture, which pairs
        ' with Val in ReadXml.
        writer.WriteElementString("frhWd", Str(Me.frhWd))
        writer.WriteElementString("FV", Str(Me.FV))

        For h = 0 To 11
            ' [kWh] ENERGIA distribuzione 
            If Me.Ql_W_d_utenza(h) <> 0 Then writer.WriteElementString("Ql_W_d_utenza" & h.ToString, Str(Me.Ql_W_d_utenza(h)))
            If Me.Ql_W_d_ricircolo(h) <> 0 Then writer.WriteElementString("Ql_W_d_ricircolo" & h.ToString, Str(Me.Ql_W_d_ricircolo(h)))
            If Me.Ql_W_d(h) <> 0 Then writer.WriteElementString("Ql_W_d" & h.ToString, Str(Me.Ql_W_d(h)))
            If Me.Qlrh_W_d_TAB(h) <> 0 Then writer.WriteElementString("Qlrh_W_d" & h.ToString, Str(Me.Qlrh_W_d_TAB(h)))
            If Me.Qlrh_W_d_DETT(h) <> 0 Then writer.WriteElementString("Qlrh_W_d_DETT" & h.ToString, Str(Me.Qlrh_W_d_DETT(h)))

            '[kWh] ENERGIA ausiliari
            If Me.Qaux_W_d_ricircolo(h) <> 0 Then writer.WriteElementString("Qaux_W_d_ricircolo" & h.ToString, Str(Me.Qaux_W_d_ricircolo(h)))

            '[kWh] ENERGIA 
            If Me.Qd_W_in(h) <> 0 Then writer.WriteElementString("Qd_W_in" & h.ToString, Str(Me.Qd_W_in(h)))

            '[kWh] ENERGIA accumulo
            If Me.Qs_W_in(h) <> 0 Then writer.WriteElementString("Qs_W_in" & h.ToString, Str(Me.Qs_W_in(h)))

            '[kWh] ENERGIA generazione
            If Me.Qgn_W_out(h) <> 0 Then writer.WriteElementString("Qgn_W_out" & h.ToString, Str(Me.Qgn_W_out(h)))
        Next

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' MemberwiseClone copies frhWd and FV but only the references to the arrays. Each array is
    ''' then cloned so the copy and the original hold separate monthly data, and writing to one does
    ''' not change the other.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim objectCopy As cl_SistemaImpiantistico_W_OUTPUT_Distribuzione = DirectCast(Me.MemberwiseClone(), cl_SistemaImpiantistico_W_OUTPUT_Distribuzione)
        objectCopy.Ql_W_d_utenza = DirectCast(Me.Ql_W_d_utenza.Clone(), Double())
        objectCopy.Ql_W_d_ricircolo = DirectCast(Me.Ql_W_d_ricircolo.Clone(), Double())
        objectCopy.Ql_W_d = DirectCast(Me.Ql_W_d.Clone(), Double())
        objectCopy.Qlrh_W_d_TAB = DirectCast(Me.Qlrh_W_d_TAB.Clone(), Double())
        objectCopy.Qlrh_W_d_DETT = DirectCast(Me.Qlrh_W_d_DETT.Clone(), Double())
        objectCopy.Qd_W_in = DirectCast(Me.Qd_W_in.Clone(), Double())
        objectCopy.Qaux_W_d_ricircolo = DirectCast(Me.Qaux_W_d_ricircolo.Clone(), Double())
        objectCopy.Qs_W_in = DirectCast(Me.Qs_W_in.Clone(), Double())
        objectCopy.Qgn_W_out = DirectCast(Me.Qgn_W_out.Clone(), Double())
        Return objectCopy

    End Function
End Class

''' <summary>
''' Classe che definisce: 
''' ACCUMULO 
''' </summary>
<Serializable()> _
Public Class cl_SistemaImpiantistico_W_OUTPUT_Accumulo
    Implements System.Xml.Serialization.IXmlSerializable
    Implements System.ICloneable

    '[kWh] ENERGIA accumulo 
    ' Ql_W_s(0 = Gennaio , 11 = Dicembre)
    Public Ql_W_s(11) As Double

    '[kWh] ENERGIA immagazinata dall'accumulo
    Public Qs_W_in(11) As Double

    ''' <summary>
    ''' Zeroes both twelve-month arrays in place. This is needed before reading into a reused
    ''' object, because ReadXml assigns only the months present in the XML.
    ''' </summary>
    Public Sub Azzero()
        '[kWh] ENERGIA accumulo 
        Array.Clear(Me.Ql_W_s, 0, 12)

        '[kWh] ENERGIA immagazinata dall'accumulo
        Array.Clear(Me.Qs_W_in, 0, 12)
    End Sub

#Region " Proprietà"

    ''' <summary>
    ''' Sums January through December on each call; for example, 3 kWh in every month gives 36.
    ''' </summary>
    Public ReadOnly Property Ql_W_s_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Ql_W_s(i)
            Next
            Return Tot
        End Get
    End Property
    Public ReadOnly Property Qs_W_in_Stagionale() As Double
        Get
            Dim Tot As Double = 0

            For i As Int32 = 0 To 11
                Tot += Me.Qs_W_in(i)
            Next
            Return Tot
        End Get
    End Property
#End Region

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function


    ''' <summary>
    ''' Accepts only an element with the class name. Monthly values are tested in the same
    ''' interleaved order WriteXml writes them, Ql_W_s then Qs_W_in for each month, and absent
    ''' months keep their current value.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Proprietà
        If reader.Name = "cl_SistemaImpiantistico_W_OUTPUT_Accumulo" Then

            reader.ReadStartElement("cl_SistemaImpiantistico_W_OUTPUT_Accumulo")

            For h As Int32 = 0 To 11

                If reader.Name = "Ql_W_s" & h Then Me.Ql_W_s(h) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qs_W_in" & h Then Me.Qs_W_in(h) = Val(reader.ReadElementString(reader.Name))
            Next

            ' The end tag is consumed only if the reader is on it. When every value is zero,
            ' WriteXml produces an element with no content, which XmlWriter writes in the short
            ' self-closing form. ReadStartElement has already moved past that form, so there is no
            ' end tag left to read.
            If reader.Name = "cl_SistemaImpiantistico_W_OUTPUT_Accumulo" Then reader.ReadEndElement()

        End If

    End Sub

    ''' <summary>
    ''' Nothing here is written unconditionally, so an all-zero object becomes an empty element.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        Dim h As Int32

        writer.WriteStartElement("cl_SistemaImpiantistico_W_OUTPUT_Accumulo")

        For h = 0 To 11
            '[kWh] ENERGIA accumulo 
            If Me.Ql_W_s(h) <> 0 Then writer.WriteElementString("Ql_W_s" & h.ToString, Str(Me.Ql_W_s(h)))

            '[kWh] ENERGIA immagazinata dall'accumulo
            If Me.Qs_W_in(h) <> 0 Then writer.WriteElementString("Qs_W_in" & h.ToString, Str(Me.Qs_W_in(h)))
        Next

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Both arrays are cloned after MemberwiseClone so the copy owns its own monthly values.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim objectCopy As cl_SistemaImpiantistico_W_OUTPUT_Accumulo = DirectCast(Me.MemberwiseClone(), cl_SistemaImpiantistico_W_OUTPUT_Accumulo)
        objectCopy.Ql_W_s = DirectCast(Me.Ql_W_s.Clone(), Double())
        objectCopy.Qs_W_in = DirectCast(Me.Qs_W_in.Clone(), Double())
        Return objectCopy

    End Function
End Class
