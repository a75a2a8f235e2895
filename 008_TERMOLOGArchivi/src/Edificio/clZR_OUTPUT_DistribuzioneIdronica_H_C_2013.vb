Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    ''' <summary>
    ''' Ten 12-month arrays filled by the caller. The only value derived in this class is the
    ''' default indexer below.
    ''' </summary>
    <Serializable> _
    <XmlRoot(ElementName:="ZR_DI_Out")> _
    Public Class clZR_OUTPUT_DistribuzioneIdronica_H_C_2013
        '
        '   Perdita minima di distribuzione dei generatori o terminali
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o1")> Public Ql_d_sc() As Single
        '
        '   Perdita minima di distribuzione della rete di trasporto
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o2")> Public Ql_d_tr() As Single
        '
        '   Perdita ausiliaria minima di distribuzione dei generatori o generatori
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o3")> Public Qaux_d_sc() As Single
        '
        '   Perdita ausiliaria di minima di distribuzione delle reti di trasporto
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o4")> Public Qaux_d_tr() As Single
        '
        '   Perdita minima di distribuzione dei generatori o terminali recuperabile
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o5")> Public Qlrh_d_sc() As Single
        '
        '   Perdita di distribuzione delle reti di trasporto recuperabile
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o6")> Public Qlrh_d_tr() As Single
        '
        '   Perdita ausiliaria minima di distribuzione dei generatori o generatori recuperabile
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o7")> Public Qaux_lrh_d_sc() As Single
        '
        '   Perdita ausiliaria minima di distribuzione delle reti di trasporto recuperabile
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o8")> Public Qaux_lrh_d_tr() As Single
        '
        '   recupero di energia λr_la delle perdite di distribuzione
        '   recupero di energia λr_laux delle perdite ausiliarie di distribuzione
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o9")> Public Qd_in_sc() As Single
        '
        '   recupero di energia λr_lt delle perdite di distribuzione
        '   recupero di energia λr_laux delle perdite ausiliarie di distribuzione
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o10")> Public Qd_in_tr() As Single
        ''' <summary>
        ''' Default indexer, so an instance can be read as obj(m). nMese goes through CInt, which
        ''' rounds half to even (2.5 gives 2), and must land in 0 to 11 or the array access throws.
        ''' Example: Qaux_d_sc(3) = 2 and Qaux_d_tr(3) = 1.5 give 3.5.
        ''' </summary>
        Default Public ReadOnly Property Qaux_d_utenza(ByVal nMese As Object) As Double
            Get
                Return Qaux_d_sc(CInt(nMese)) + Qaux_d_tr(CInt(nMese))
            End Get
        End Property

        ''' <summary>
        ''' Every array must hold 12 entries. The indexer and the XML loops index 0 to 11 without
        ''' checks.
        ''' </summary>
        Public Sub New()
            ReDim Ql_d_sc(11), Ql_d_tr(11), Qaux_d_sc(11), Qaux_d_tr(11)
            ReDim Qlrh_d_sc(11), Qlrh_d_tr(11), Qaux_lrh_d_sc(11), Qaux_lrh_d_tr(11), Qd_in_sc(11), Qd_in_tr(11)
        End Sub
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Ql_d_sc, 0, 12)
            Array.Clear(Ql_d_tr, 0, 12)
            Array.Clear(Qaux_d_sc, 0, 12)
            Array.Clear(Qaux_d_tr, 0, 12)
            Array.Clear(Qlrh_d_sc, 0, 12)
            Array.Clear(Qlrh_d_tr, 0, 12)
            Array.Clear(Qaux_lrh_d_sc, 0, 12)
            Array.Clear(Qaux_lrh_d_tr, 0, 12)
            Array.Clear(Qd_in_sc, 0, 12)
            Array.Clear(Qd_in_tr, 0, 12)
        End Sub
        ''' <summary>
        ''' The XML element is "clZR_OUTPUT_Distribuzione_H_2013", not the class name. WriteXml uses
        ''' the same string, so both must change together. There is no error trapping, so exceptions
        ''' reach the caller.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            If reader.Name = "clZR_OUTPUT_Distribuzione_H_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_Distribuzione_H_2013")
                For i As Integer = 0 To 11
                    ' Within each month the ten values must come in WriteXml order. A missing name
                    ' is only a zero value, but a misplaced one is left unread along with
                    ' everything after it.
                    If reader.Name = "Ql_d_sc" & i.ToString Then Ql_d_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Ql_d_tr" & i.ToString Then Ql_d_tr(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qaux_d_sc" & i.ToString Then Qaux_d_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qaux_d_tr" & i.ToString Then Qaux_d_tr(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qlrh_d_sc" & i.ToString Then Qlrh_d_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qlrh_d_tr" & i.ToString Then Qlrh_d_tr(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qaux_lrh_d_sc" & i.ToString Then Qaux_lrh_d_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qaux_lrh_d_tr" & i.ToString Then Qaux_lrh_d_tr(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qd_in_sc" & i.ToString Then Qd_in_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qd_in_tr" & i.ToString Then Qd_in_tr(i) = Val(reader.ReadElementString(reader.Name))
                Next
                ' The end tag is consumed only when the reader is on it. An empty element, written
                ' when every value is zero, has none.
                If reader.Name = "clZR_OUTPUT_Distribuzione_H_2013" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Distribuzione_H_2013")
            For i As Integer = 0 To 11
                ' Zero values are left out, so on reading they keep the prior value. Call Azzero
                ' first for a clean load.
                If Ql_d_sc(i) <> 0 Then writer.WriteElementString("Ql_d_sc" & i.ToString, Str(Ql_d_sc(i)))
                If Ql_d_tr(i) <> 0 Then writer.WriteElementString("Ql_d_tr" & i.ToString, Str(Ql_d_tr(i)))
                If Qaux_d_sc(i) <> 0 Then writer.WriteElementString("Qaux_d_sc" & i.ToString, Str(Qaux_d_sc(i)))
                If Qaux_d_tr(i) <> 0 Then writer.WriteElementString("Qaux_d_tr" & i.ToString, Str(Qaux_d_tr(i)))
                If Qlrh_d_sc(i) <> 0 Then writer.WriteElementString("Qlrh_d_sc" & i.ToString, Str(Qlrh_d_sc(i)))
                If Qlrh_d_tr(i) <> 0 Then writer.WriteElementString("Qlrh_d_tr" & i.ToString, Str(Qlrh_d_tr(i)))
                If Qaux_lrh_d_sc(i) <> 0 Then writer.WriteElementString("Qaux_lrh_d_sc" & i.ToString, Str(Qaux_lrh_d_sc(i)))
                If Qaux_lrh_d_tr(i) <> 0 Then writer.WriteElementString("Qaux_lrh_d_tr" & i.ToString, Str(Qaux_lrh_d_tr(i)))
                If Qd_in_sc(i) <> 0 Then writer.WriteElementString("Qd_in_sc" & i.ToString, Str(Qd_in_sc(i)))
                If Qd_in_tr(i) <> 0 Then writer.WriteElementString("Qd_in_tr" & i.ToString, Str(Qd_in_tr(i)))
            Next
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_DistribuzioneIdronica_H_C_2013

End Namespace
