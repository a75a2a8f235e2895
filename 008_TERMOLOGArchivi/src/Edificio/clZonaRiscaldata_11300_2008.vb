' Holds a heated zone's monthly results as 12-slot Single arrays indexed 0 to 11: solar gains,
' recovered heat, emission and auxiliary energies, and the CONSIP factors. Each class also reads
' and writes these arrays as XML by hand. New sizes the arrays, Azzero (where present) clears
' them, and the seasonal properties add them up. WriteXml writes one wrapper element and, for each
' nonzero month, a child named with a prefix plus the month index. ReadXml needs the reader
' already on that wrapper and reads the children in the same increasing order, so a month missing
' from the XML keeps the value its slot already had.
Namespace Edificio
''' <summary>
''' Soliare Termico
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("ZR_Sol_Out")>
Public Class clZR_OUTPUT_Solare_Termico

    ''' <summary>
    ''' Guadagni Solari (Q_Sol_lrh_W[ZR]) (Equazione 12.1) [W], array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o1")>
    Public Q_Sol_lrh_W As Single()

    ''' <summary>
    ''' ReDim with upper bound 11 makes the 12 slots 0 to 11 that every loop in the class walks; all
    ''' of them start at zero.
    ''' </summary>
    Sub New()
        ReDim Q_Sol_lrh_W(11)
    End Sub

    '''<summary>
    ''' Guadagni Solari (Q_Sol_lrh_W[ZR]) Stagionale
    ''' </summary>
    ''' <value>Guadagni Solari [W]</value>
    ''' <returns>Ritorna la somma degli elementi del'array Q_Sol_lrh_W[ZR].</returns>
    Public ReadOnly Property Q_Sol_lrh_W_Stagionale As Double

        Get
            ' The total is kept in a Double, so each Single month is added at Double precision;
            ' for example, twelve months of 100 W give 1200.
            Q_Sol_lrh_W_Stagionale = 0
            For MM As Integer = 0 To 11
                Q_Sol_lrh_W_Stagionale += Q_Sol_lrh_W(MM)
            Next
        End Get

    End Property

    ''' <summary>
    ''' Azzera tutti le proprietà della classe.
    ''' </summary>
    Public Sub Azzero()
        ' Any error, such as the array being Nothing, is swallowed and the method simply returns.
        On Error Resume Next
        System.Array.Clear(Q_Sol_lrh_W, 0, 12)
    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' Nothing is read unless the reader is on this class's wrapper element, so the caller must
        ' position it there first.
        If reader.Name = "clZR_OUTPUT_Solare_Termico" Then

            reader.ReadStartElement("clZR_OUTPUT_Solare_Termico")

            ' Each pass reads only month MM. Because WriteXml writes months in rising order and
            ' leaves out zeros, a missing month just fails its test. For example, if only months 0
            ' and 3 are present, passes 1 and 2 read nothing and pass 3 reads Q_Sol_lrh_W3.
            For MM As Integer = 0 To 11
                If reader.Name = "Q_Sol_lrh_W" & CStr(MM) Then
                    ' Val reads the dot-decimal text that Str produces and skips its leading
                    ' space, so " 12.5" gives 12.5; under On Error Resume Next, a failed read
                    ' leaves the slot as it was.
                    Q_Sol_lrh_W(MM) = Val(reader.ReadElementString("Q_Sol_lrh_W" & CStr(MM)))
                End If
            Next

            ' The closing tag is consumed only when the reader is on it, which leaves the reader
            ' after the wrapper.
            If reader.Name = "clZR_OUTPUT_Solare_Termico" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clZR_OUTPUT_Solare_Termico")
        For MM As Integer = 0 To 11
            ' Zero months are left out, so on reading they keep their current value instead of
            ' being set to zero. Str always uses a dot as the decimal separator and puts a leading
            ' space before positive numbers.
            If Q_Sol_lrh_W(MM) <> 0 Then writer.WriteElementString("Q_Sol_lrh_W" & CStr(MM), Str(Q_Sol_lrh_W(MM)))
        Next
        writer.WriteEndElement()
    End Sub
End Class

''' <summary>
''' Recupero
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("ZR_Rec_Out")>
Public Class clZR_OUTPUT_RecuperoW

    ''' <summary>
    ''' Calore Restituito nella Zona Riscaldata. [W], array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o1")>
    Public Qlrh_W As Single()

    Sub New()
        ReDim Qlrh_W(11)
    End Sub

    '''<summary>
    ''' Calore Restituito nella Zona Riscaldata. (Format W)
    ''' </summary>
    ''' <returns>Ritorna la somma degli elementi di Qlrh_W.(W)</returns>
    Public ReadOnly Property Qlrh_W_Stagionale As Double

        Get
            Qlrh_W_Stagionale = 0
            For MM As Integer = 0 To 11
                Qlrh_W_Stagionale += Qlrh_W(MM)
            Next
        End Get

    End Property

    ''' <summary>
    ''' Follows the same reading rules as the solar-gains class, using element names Qlrh_W0 to
    ''' Qlrh_W11.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "clZR_OUTPUT_RecuperoW" Then

            reader.ReadStartElement("clZR_OUTPUT_RecuperoW")

            For MM As Integer = 0 To 11
                If reader.Name = "Qlrh_W" & CStr(MM) Then
                    Qlrh_W(MM) = Val(reader.ReadElementString("Qlrh_W" & CStr(MM)))
                End If
            Next

            If reader.Name = "clZR_OUTPUT_RecuperoW" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clZR_OUTPUT_RecuperoW")
        For MM As Integer = 0 To 11
            If Qlrh_W(MM) <> 0 Then writer.WriteElementString("Qlrh_W" & CStr(MM), Str(Qlrh_W(MM)))
        Next
        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Emissione Caldo e FRESCO
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("ZR_Emi_Out")>
Public Class clZR_OUTPUT_Emissione_H_C_2013

    ''' <summary>
    ''' Energia richiesta all’impianto di Riscaldamento (Qaux_e[ZR]) (Equazione 22.2) [kWh], array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o1")>
    Public Qaux_e As Single()

    ''' <summary>
    ''' Calore Restituito nel sistema di emissione della Zona Riscaldata. (Q_lrh_aux_e[ZR]) (Equazione 22.9, Equazione 22.10) [W], array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o2")>
    Public Qlrh_aux_e As Single()

    ''' <summary>
    ''' Energia richiesta all’impianto di Raffrescamento (Qaux_W[ZR]) (Equazione 23.1) [kWh], array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o3")>
    Public Qaux_Wv As Single()

    Sub New()
        ReDim Qaux_e(11)
        ReDim Qlrh_aux_e(11)
        ReDim Qaux_Wv(11)
    End Sub

    ''' <summary>
    ''' Azzera tutti le proprietà della classe.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        System.Array.Clear(Qaux_e, 0, 12)
        System.Array.Clear(Qlrh_aux_e, 0, 12)
        System.Array.Clear(Qaux_Wv, 0, 12)
    End Sub

    ''' <summary>
    ''' Takes the month from the digits after the prefix: "Qaux_Wv5" gives 5. A suffix that is not a
    ''' whole number from 0 to 11, such as the one in "Qaux_e12", falls back to predefinito, which
    ''' callers pass as their loop counter.
    ''' </summary>
    Private Shared Function IndiceMese(nome As String, prefisso As String, predefinito As Integer) As Integer
        Dim mese As Integer
        If Integer.TryParse(nome.Substring(prefisso.Length), mese) AndAlso mese >= 0 AndAlso mese <= 11 Then Return mese
        Return predefinito
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' This method has no On Error Resume Next, so errors from the XmlReader reach the caller;
        ' Val does not throw and returns 0 for text it cannot read.
        If reader.Name = "clZR_OUTPUT_Emissione_H_2013" Then

            reader.ReadStartElement("clZR_OUTPUT_Emissione_H_2013")

            ' A pass can read up to three elements, one per array, in the order WriteXml writes
            ' them for a month. The slot comes from the element name rather than from MM, so zero
            ' months left out of the XML do not shift later values into the wrong slots.
            For MM As Integer = 0 To 11
                If reader.Name.StartsWith("Qaux_e") Then
                    Dim mese As Integer = IndiceMese(reader.Name, "Qaux_e", MM)
                    ' reader.Name is evaluated before ReadElementString moves the reader, so the
                    ' name passed in always matches the current element.
                    Qaux_e(mese) = Val(reader.ReadElementString(reader.Name))
                End If

                If reader.Name.StartsWith("Qlrh_aux_e") Then
                    Dim mese As Integer = IndiceMese(reader.Name, "Qlrh_aux_e", MM)
                    Qlrh_aux_e(mese) = Val(reader.ReadElementString(reader.Name))
                End If

                If reader.Name.StartsWith("Qaux_Wv") Then
                    Dim mese As Integer = IndiceMese(reader.Name, "Qaux_Wv", MM)
                    Qaux_Wv(mese) = Val(reader.ReadElementString(reader.Name))
                End If
            Next

            ' The NodeType check stops a start tag with the same name from being taken as the
            ' closing tag.
            If reader.Name = "clZR_OUTPUT_Emissione_H_2013" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clZR_OUTPUT_Emissione_H_2013")

        For MM As Integer = 0 To 11
            If Not Qaux_e(MM) = 0 Then writer.WriteElementString("Qaux_e" & MM.ToString(), Str(Qaux_e(MM)))
            If Not Qlrh_aux_e(MM) = 0 Then writer.WriteElementString("Qlrh_aux_e" & CStr(MM), Str(Qlrh_aux_e(MM)))
            If Not Qaux_Wv(MM) = 0 Then writer.WriteElementString("Qaux_Wv" & CStr(MM), Str(Qaux_Wv(MM)))
        Next

        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Besides the two monthly arrays, this class holds one scalar, fh, which both ReadXml and WriteXml
''' handle before the arrays.
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("ZR_CONSIP_Out")>
Public Class clZR_OUTPUT_CONSIP

    ''' <summary>
    ''' Fattore di conversione delle energia per il CONSIP (Equazione 3.7)
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o1")>
    Public Property fh As Single

    ''' <summary>
    ''' Costante (a*_H[ZR]) (Equazione 3.11), array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o2")>
    Public a_star_H As Single()

    ''' <summary>
    ''' Calore Netto Richiesto dalla Zona Riscaldata (QHmens[ZR]) (Equazione 3.11), array di 12 elementi.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("o3")>
    Public QHmens As Single()

    Sub New()
        ReDim a_star_H(11)
        ReDim QHmens(11)
    End Sub

    ''' <summary>
    ''' fh, a_star_H and QHmens are all set back to zero; an error on one line does not stop the
    ''' following lines from running.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        fh = 0
        System.Array.Clear(a_star_H, 0, 12)
        System.Array.Clear(QHmens, 0, 12)
    End Sub

    Private Shared Function IndiceMese(nome As String, prefisso As String, predefinito As Integer) As Integer
        Dim mese As Integer
        If Integer.TryParse(nome.Substring(prefisso.Length), mese) AndAlso mese >= 0 AndAlso mese <= 11 Then Return mese
        Return predefinito
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        If reader.Name = "clZR_OUTPUT_CONSIP" Then
            reader.ReadStartElement("clZR_OUTPUT_CONSIP")
            ' fh is only recognised as the first child, which is where WriteXml puts it; a zero fh
            ' is not written and so keeps its current value.
            If reader.Name = "fh" Then fh = Val(reader.ReadElementString("fh"))
            For MM As Integer = 0 To 11
                If reader.Name.StartsWith("a_star_H") Then
                    Dim mese As Integer = IndiceMese(reader.Name, "a_star_H", MM)
                    a_star_H(mese) = Val(reader.ReadElementString(reader.Name))
                End If
                If reader.Name.StartsWith("QHmens") Then
                    Dim mese As Integer = IndiceMese(reader.Name, "QHmens", MM)
                    QHmens(mese) = Val(reader.ReadElementString(reader.Name))
                End If
            Next
            If reader.Name = "clZR_OUTPUT_CONSIP" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clZR_OUTPUT_CONSIP")
        If Not fh = 0 Then writer.WriteElementString("fh", Str(fh))
        For MM As Integer = 0 To 11
            If Not a_star_H(MM) = 0 Then writer.WriteElementString("a_star_H" & CStr(MM), Str(a_star_H(MM)))
            If Not QHmens(MM) = 0 Then writer.WriteElementString("QHmens" & CStr(MM), Str(QHmens(MM)))
        Next
        writer.WriteEndElement()
    End Sub
End Class


End Namespace
