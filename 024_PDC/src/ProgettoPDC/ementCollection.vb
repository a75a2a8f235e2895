' Holds the data for a room (clLocale) and for structures (clStruttura, gathered in clStrutture).
' Each class can write itself to XML, read itself back, and deep-copy itself. A new clLocale fills
' five weekly schedules, each seven days of 24 hourly bytes, and creates empty emitter
' collections. clLocale.ReadXml replaces only the schedules whose element is present, then
' rebuilds the four collections by calling their own ReadXml in the order WriteXml writes them.
' clStrutture writes a count attribute before its items and reads back exactly that many. Each
' Clone writes the object to a memory stream with BinaryFormatter and deserializes an independent
' copy.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema


Namespace ProgettoPDC
    ''' <summary>
    ''' Room record: scalar inputs, weekly usage schedules, emitter collections, and several fields
    ''' that this class neither computes nor persists. Serializable is needed because Clone
    ''' round-trips the object through BinaryFormatter.
    ''' </summary>
    <Serializable()> _
    Public Class clLocale
        Implements ICloneable
        Implements IXmlSerializable

        Public nome As String
        Public iddb As Integer
        Public V As Single
        Public S As Single
        Public Tinv As Single
        ''' <summary>
        ''' Neither TinvSetPoint nor TinvSetBack is written or read by the XML methods, so a loaded
        ''' room keeps these initial values.
        ''' </summary>
        Public TinvSetPoint As Single = 20 'T per la simulazione
        Public TinvSetBack As Single = 18 'T per la simulazione
        Public Test As Single = 26 'T per la simulazione


        ''' <summary>
        ''' Each schedule is a list of 24-byte arrays, one per day, indexed by hour 0-23. The
        ''' constructor adds seven days to each. schedH can hold 0, 1 or 2, while the reader below
        ''' stores only 0 or 2 in the other four.
        ''' </summary>
        Public schedH As List(Of Byte())
        Public schedC As List(Of Byte())
        Public schedW As List(Of Byte())
        Public schedP As List(Of Byte())
        Public schedV As List(Of Byte())

        ''' <summary>
        ''' A new GUID is made per constructed instance. ReadXml overwrites it with the "g"
        ''' attribute, and Clone keeps the source's value because BinaryFormatter copies fields
        ''' without running field initializers.
        ''' </summary>
        Public guid As String = System.Guid.NewGuid.ToString
        Public h As Single = 2.7 'altezza locale
        Public persone As Single = 4 'numero persone
        Public ventilazione As Boolean = False 'gestione ventilazione meccanica
        Public portata As Single = 0 'periodo temporale

        ''' <summary>
        ''' Persisted as the optional "acs" element and zeroed by reset.
        ''' </summary>
        Public pACS As Single 'ACS m3

        ''' <summary>
        ''' Created empty by the constructor and recreated by ReadXml. potenzaInstallata sums the
        ''' first three collections; potenzaDirettaInstallata sums the splits.
        ''' </summary>
        Public radiatori As clRadiatori
        Public fancoil As clFanCoils
        Public pannelli As clPannelli
        Public split As clSplits


        Public percmaxh As Single 'perc ore riscaldamento sopra la soglia di occupazione
        Public percmaxc As Single 'perc ore raffrescamento sotto la soglia di occupazione

        ''' <summary>
        ''' These peak values, with their id and date fields, are not set anywhere in this class and
        ''' are not stored by WriteXml.
        ''' </summary>
        Public maxh As Single 'W riscaldamento massimo
        Public idmaxh As Integer
        Public datamaxh As String
        Public maxc As Single 'W raffrescamento massimo
        Public idmaxc As Integer
        Public datamaxc As String

        ''' <summary>
        ''' These arrays are left Nothing by the constructor and are not allocated, filled or
        ''' persisted in this class.
        ''' </summary>
        Public qhnd() As Single
        Public qwnd() As Single
        Public qcnd() As Single
        Public fihnd() As Single
        Public mese() As Integer

        ''' <summary>
        ''' Totals cleared by reset; WriteXml does not write them.
        ''' </summary>
        Public poth As Single
        Public potw As Single
        Public potc As Single
        Public oreoverh As Single
        Public oreunderh As Single
        ''' <summary>
        ''' Zeroes the over/under hour counters, the three power totals and pACS. Peak fields,
        ''' result arrays and schedules keep their values.
        ''' </summary>
        Sub reset()
            oreoverh = 0
            oreunderh = 0

            poth = 0
            potc = 0
            potw = 0
            pACS = 0
        End Sub

        ''' <summary>
        ''' The lists must exist before the CostrusciScheduler calls, because those append to them.
        ''' After construction each schedule holds seven days and each emitter collection is empty.
        ''' </summary>
        Public Sub New()
            schedH = New List(Of Byte())()
            schedC = New List(Of Byte())()
            schedW = New List(Of Byte())()
            schedP = New List(Of Byte())()
            schedV = New List(Of Byte())()

            ' Heating uses the default hours: 6-10 and 17-22 on the five weekdays, 6-22 on the
            ' last two days.
            CostrusciSchedulerH()
            CostrusciSchedulerC()
            CostrusciSchedulerW()
            CostrusciSchedulerP()
            CostrusciSchedulerV()

            radiatori = New clRadiatori()
            fancoil = New clFanCoils()
            pannelli = New clPannelli()
            split = New clSplits()
        End Sub

        ''' <summary>
        ''' Sums the installed power of radiators, fan coils and panels; split units are summed
        ''' separately by potenzaDirettaInstallata. Empty collections add nothing, so a room without
        ''' emitters returns 0.
        ''' </summary>
        Function potenzaInstallata() As Single

            Dim ptot As Single = 0
            For Each rad As clRadiatore In radiatori
                ' Calcola is called on each radiator before its resa55 is read, so the sum uses
                ' the value present after that call.
                rad.Calcola()
                ptot = ptot + rad.resa55
            Next

            For Each fc As clFanCoil In fancoil
                ptot = ptot + fc.potenza
            Next
            For Each pn As clPannello In pannelli
                ' Panel potenza is scaled by the room's S: potenza 50 with S 20 adds 1000 to the
                ' total.
                ptot = ptot + pn.potenza * S
            Next


            Return ptot
        End Function
        ''' <summary>
        ''' Adds up the potenza of the splits whose generatore equals the argument, ignoring case
        ''' under the current culture. When no split matches, the result is 0.
        ''' </summary>
        Function potenzaDirettaInstallata(generatore As String) As Single

            Dim ptot As Single = 0
            For Each sp As clSplit In split
                If Not String.Equals(generatore, sp.generatore, StringComparison.CurrentCultureIgnoreCase) Then Continue For
                ptot = ptot + sp.potenza
            Next

            Return ptot
        End Function


        ''' <summary>
        ''' Every hour of all seven days is set to 2.
        ''' </summary>
        Sub CostrusciSchedulerV()
            Dim scheddaySett As Byte()
            For i As Integer = 1 To 7
                scheddaySett = New Byte(23) {}
                For j As Integer = 0 To 23
                    scheddaySett(j) = 2
                Next
                schedV.Add(scheddaySett)
            Next

        End Sub
        Sub CostrusciSchedulerH()
            CostrusciSchedulerH(6, 10, 17, 22, 6, 22)
        End Sub
        ''' <summary>
        ''' Chooses the hours from the zone letter. For example, "E" gives weekdays 6-11 and 15-22
        ''' and the last two days 6-22. Any other string adds nothing. Like every overload, it
        ''' appends, so calling it after the constructor leaves 14 days in schedH unless the list is
        ''' cleared first.
        ''' </summary>
        Sub CostrusciSchedulerH(zona As String)
            Select Case zona
                Case "B"
                    CostrusciSchedulerH(7, 10, 18, 21, 7, 21)
                Case "C"
                    CostrusciSchedulerH(6, 9, 17, 22, 6, 22)
                Case "D"
                    CostrusciSchedulerH(6, 10, 16, 22, 6, 22)
                Case "E"
                    CostrusciSchedulerH(6, 11, 15, 22, 6, 22)
                Case "F"
                    CostrusciSchedulerH(6, 12, 14, 22, 6, 22)
            End Select
        End Sub
        ''' <summary>
        ''' Appends the seven day arrays built by CostrusciScheduler to the end of schedH.
        ''' </summary>
        Sub CostrusciSchedulerH(mattinostart As Integer, mattinoend As Integer, serastart As Integer, seraend As Integer, weekendstart As Integer, weekendEnd As Integer)
            schedH.AddRange(CostrusciScheduler(mattinostart, mattinoend, serastart, seraend, weekendstart, weekendEnd).ToArray)
        End Sub
        ''' <summary>
        ''' Builds seven arrays, five weekdays and then two weekend days, marking on-hours with 2
        ''' and every other hour with 1. Ranges are inclusive. The first loop also sets index
        ''' mattinostart to 1, and the next loop overwrites it with 2. With 6,10,17,22,6,22 a
        ''' weekday reads: hours 0-5 = 1, 6-10 = 2, 11-16 = 1, 17-22 = 2, 23 = 1. Any hour argument
        ''' below 0 or above 23 indexes outside the 24-byte array and throws.
        ''' </summary>
        Public Shared Function CostrusciScheduler(mattinostart As Integer, mattinoend As Integer, serastart As Integer, seraend As Integer, weekendstart As Integer, weekendEnd As Integer) As List(Of Byte())
            Dim scheddaySett As Byte()

            Dim retlist As New List(Of Byte())

            For i As Integer = 1 To 5

                scheddaySett = New Byte(23) {}
                For j As Integer = 0 To mattinostart
                    scheddaySett(j) = 1
                Next
                For j As Integer = mattinostart To mattinoend
                    scheddaySett(j) = 2
                Next
                ' This is the gap between the two on-periods. When serastart equals mattinoend +
                ' 1, the loop runs zero times.
                For j As Integer = mattinoend + 1 To serastart - 1
                    scheddaySett(j) = 1
                Next
                For j As Integer = serastart To seraend
                    scheddaySett(j) = 2
                Next
                ' When seraend is 23 the range starts at 24, so nothing is written.
                For j As Integer = seraend + 1 To 23
                    scheddaySett(j) = 1
                Next
                retlist.Add(scheddaySett)
            Next

            ' The last two entries of the list get a single on-period from weekendstart to
            ' weekendEnd.
            For i As Integer = 6 To 7
                scheddaySett = New Byte(23) {}
                For j As Integer = 0 To weekendstart
                    scheddaySett(j) = 1
                Next
                For j As Integer = weekendstart To weekendEnd
                    scheddaySett(j) = 2
                Next
                For j As Integer = weekendEnd + 1 To 23
                    scheddaySett(j) = 1
                Next
                retlist.Add(scheddaySett)
            Next
            Return retlist

        End Function
        ''' <summary>
        ''' Hours 9-18 are 2 on all seven days; all other hours keep the array default 0.
        ''' </summary>
        Sub CostrusciSchedulerC()
            Dim scheddaySett As Byte()
            For i As Integer = 1 To 7
                scheddaySett = New Byte(23) {}
                For j As Integer = 9 To 18
                    scheddaySett(j) = 2
                Next
                schedC.Add(scheddaySett)
            Next

        End Sub
        ''' <summary>
        ''' Two daily periods, hours 5-9 and 16-22, are set to 2; the other hours stay 0.
        ''' </summary>
        Sub CostrusciSchedulerW()
            Dim scheddaySett As Byte()
            For i As Integer = 1 To 7
                scheddaySett = New Byte(23) {}
                For j As Integer = 5 To 9
                    scheddaySett(j) = 2
                Next
                For j As Integer = 16 To 22
                    scheddaySett(j) = 2
                Next
                schedW.Add(scheddaySett)
            Next

        End Sub
        ''' <summary>
        ''' Hours 0-9 and 16-23 are set to 2, leaving hours 10-15 at 0.
        ''' </summary>
        Sub CostrusciSchedulerP()
            Dim scheddaySett As Byte()
            For i As Integer = 1 To 7
                scheddaySett = New Byte(23) {}
                For j As Integer = 0 To 9
                    scheddaySett(j) = 2
                Next
                For j As Integer = 16 To 23
                    scheddaySett(j) = 2
                Next
                schedP.Add(scheddaySett)
            Next

        End Sub
#Region "Lettura/scrittura xml"
        ''' <summary>
        ''' Expects the reader on an "l" element, or before the document content, and consumes the
        ''' element through its end tag. Child sections are checked in the exact order WriteXml
        ''' emits them, so reordering either method breaks loading. On Error Resume Next skips any
        ''' failing statement and continues with the next one, which leaves that field unchanged.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' An empty Name means no node has been read yet, as at the start of a document;
            ' MoveToContent advances to the first element.
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "l" Then
                nome = reader.GetAttribute("nome")
                guid = reader.GetAttribute("g")
                iddb = reader.GetAttribute("id")
                ' Val always parses '.' as the decimal separator, whatever the culture, which
                ' matches the Str output written by WriteXml.
                V = Val(reader.GetAttribute("v"))
                S = Val(reader.GetAttribute("s"))
                Tinv = Val(reader.GetAttribute("ti"))
                Test = Val(reader.GetAttribute("te"))
                h = Val(reader.GetAttribute("h"))
                portata = Val(reader.GetAttribute("po"))
                persone = Val(reader.GetAttribute("pe"))
                ' The "ve" text was written from a Boolean as "True" or "False" and is converted
                ' back to Boolean here.
                ventilazione = reader.GetAttribute("ve")

                ' Moves past the start tag so that reader.Name names the first child.
                reader.ReadStartElement("l")
                Dim schedstr As String
                ' Each schedule section is optional. When it is present its list is replaced;
                ' otherwise the constructor's seven days remain.
                If reader.Name = "UsoH" Then
                    schedH = New List(Of Byte())()
                    reader.ReadStartElement("UsoH")
                    ' There is one "g" element per day, one digit per hour. ReadElementString
                    ' moves to the next sibling, so the loop stops at the section's closing tag.
                    Do While reader.Name = "g"
                        schedstr = reader.ReadElementString("g")
                        Dim sched As Byte()
                        sched = New Byte(23) {}
                        For i As Integer = 0 To 23
                            ' Only the characters 0, 1 and 2 are mapped; any other character
                            ' leaves that hour at 0.
                            Select Case schedstr(i)
                                Case "0"
                                    sched(i) = eTemperaturaIntervento.spento
                                Case "1"
                                    sched(i) = eTemperaturaIntervento.ridotta
                                Case "2"
                                    sched(i) = eTemperaturaIntervento.ON
                            End Select
                        Next
                        schedH.Add(sched)
                    Loop
                    ' The closing tag exists only when the section had children. An empty section
                    ' element is already passed by ReadStartElement.
                    If reader.Name = "UsoH" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                If reader.Name = "UsoC" Then
                    schedC = New List(Of Byte())()
                    reader.ReadStartElement("UsoC")
                    Do While reader.Name = "g"
                        schedstr = reader.ReadElementString("g")
                        Dim sched As Byte()
                        sched = New Byte(23) {}
                        For i = 0 To 23
                            ' '0' stays 0 and every other character becomes 2, so a '1' stored
                            ' here reads back as 2.
                            sched(i) = IIf(schedstr(i) = "0", 0, 2)
                        Next
                        schedC.Add(sched)
                    Loop
                    If reader.Name = "UsoC" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                If reader.Name = "UsoW" Then
                    schedW = New List(Of Byte())()
                    reader.ReadStartElement("UsoW")
                    Do While reader.Name = "g"
                        schedstr = reader.ReadElementString("g")
                        Dim sched As Byte()
                        sched = New Byte(23) {}
                        For i = 0 To 23
                            sched(i) = IIf(schedstr(i) = "0", 0, 2)
                        Next
                        schedW.Add(sched)
                    Loop
                    If reader.Name = "UsoW" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                If reader.Name = "UsoP" Then
                    schedP = New List(Of Byte())()
                    reader.ReadStartElement("UsoP")
                    Do While reader.Name = "g"
                        schedstr = reader.ReadElementString("g")
                        Dim sched As Byte()
                        sched = New Byte(23) {}
                        For i = 0 To 23
                            sched(i) = IIf(schedstr(i) = "0", 0, 2)
                        Next
                        schedP.Add(sched)
                    Loop
                    If reader.Name = "UsoP" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If

                If reader.Name = "UsoV" Then
                    schedV = New List(Of Byte())()
                    reader.ReadStartElement("UsoV")
                    Do While reader.Name = "g"
                        schedstr = reader.ReadElementString("g")
                        Dim sched As Byte()
                        sched = New Byte(23) {}
                        For i = 0 To 23
                            sched(i) = IIf(schedstr(i) = "0", 0, 2)
                        Next
                        schedV.Add(sched)
                    Loop
                    If reader.Name = "UsoV" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                ' The four collections are recreated and read in the same order WriteXml writes
                ' them. Each one reads from wherever the previous one left the reader.
                radiatori = New clRadiatori()
                radiatori.ReadXml(reader)
                fancoil = New clFanCoils()
                fancoil.ReadXml(reader)
                pannelli = New clPannelli()
                pannelli.ReadXml(reader)
                split = New clSplits()
                split.ReadXml(reader)

                ' acs is optional. Val ignores the leading space that the untrimmed Str(pACS)
                ' writes.
                If reader.Name = "acs" Then
                    pACS = Val(reader.ReadElementString)
                End If
                ' Consumes the closing tag of "l" so the caller's reader moves on to the next
                ' node.
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

            End If
        End Sub

        ''' <summary>
        ''' Writes one "l" element: scalar fields as attributes, then the five schedules, the four
        ''' collections and acs, in the order ReadXml requires. Str always uses '.' and puts a space
        ''' before non-negative values, hence Trim; for example, Str(2.7) gives " 2.7" and the
        ''' attribute becomes "2.7".
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("l")
            writer.WriteAttributeString("nome", nome)
            writer.WriteAttributeString("g", guid)
            writer.WriteAttributeString("id", iddb)

            writer.WriteAttributeString("v", Str(V).Trim())
            writer.WriteAttributeString("s", Str(S).Trim())
            writer.WriteAttributeString("ti", Str(Tinv).Trim())
            writer.WriteAttributeString("te", Str(Test).Trim())
            writer.WriteAttributeString("h", Str(h).Trim())
            writer.WriteAttributeString("po", Str(portata).Trim())
            writer.WriteAttributeString("pe", Str(persone).Trim())
            writer.WriteAttributeString("ve", ventilazione)

            Dim schedstr As String

            writer.WriteStartElement("UsoH")
            ' Each day becomes one string of its byte values. A day that does not give exactly 24
            ' characters is written as 24 zeros instead, for example a shorter array or one
            ' holding a value of 10 or more.
            For Each sched As Byte() In schedH
                schedstr = ""
                For Each g As Byte In sched
                    schedstr = schedstr + g.ToString
                Next
                If (schedstr.Length <> 24) Then schedstr = StrDup(24, "0")
                writer.WriteElementString("g", schedstr)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("UsoC")
            For Each sched As Byte() In schedC
                schedstr = ""
                For Each g As Byte In sched
                    schedstr = schedstr + g.ToString
                Next
                If (schedstr.Length <> 24) Then schedstr = StrDup(24, "0")
                writer.WriteElementString("g", schedstr)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("UsoW")
            For Each sched As Byte() In schedW
                schedstr = ""
                For Each g As Byte In sched
                    schedstr = schedstr + g.ToString
                Next
                If (schedstr.Length <> 24) Then schedstr = StrDup(24, "0")
                writer.WriteElementString("g", schedstr)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("UsoP")
            For Each sched As Byte() In schedP
                schedstr = ""
                For Each g As Byte In sched
                    schedstr = schedstr + g.ToString
                Next
                If (schedstr.Length <> 24) Then schedstr = StrDup(24, "0")
                writer.WriteElementString("g", schedstr)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("UsoV")
            For Each sched As Byte() In schedV
                schedstr = ""
                For Each g As Byte In sched
                    schedstr = schedstr + g.ToString
                Next
                If (schedstr.Length <> 24) Then schedstr = StrDup(24, "0")
                writer.WriteElementString("g", schedstr)
            Next
            writer.WriteEndElement()

            ' Each collection writes its own XML inside the "l" element, before acs and the
            ' closing tag.
            radiatori.WriteXml(writer)
            fancoil.WriteXml(writer)
            pannelli.WriteXml(writer)
            split.WriteXml(writer)

            writer.WriteElementString("acs", Str(pACS))
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returning Nothing is the usual implementation of GetSchema for IXmlSerializable.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns nome, so the room shows as its name wherever ToString is used.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return nome
        End Function
#End Region

#Region "Clonazione oggetto"
        ''' <summary>
        ''' Deep copy through BinaryFormatter, so every object reachable from the room, including
        ''' schedules and emitter collections, must be serializable. On Error Resume Next skips any
        ''' exception, so a failure returns Nothing instead of throwing.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            On Error Resume Next
            Dim objToBeCloned As Object = Me
            Dim ms As New IO.MemoryStream

            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            bf.Serialize(ms, objToBeCloned)

            ' Rewinds the stream so Deserialize reads what Serialize just wrote.
            ms.Seek(0, IO.SeekOrigin.Begin)

            Dim NewObj As clLocale = bf.Deserialize(ms)

            ms.Close()

            Return NewObj
        End Function
#End Region

    End Class


    ''' <summary>
    ''' One structure, stored as a single "s" element whose data is all in attributes. posIsolante
    ''' and Sisolante are kept alongside oldposIsolante and oldSisolante so haIntervento can detect
    ''' a change between them.
    ''' </summary>
    <Serializable()> _
    Public Class clStruttura
        Implements ICloneable
        Implements IXmlSerializable

        Public nome, codice As String
        Public U, S As Single
        Public guid As String = System.Guid.NewGuid.ToString
        Public Yie As Single
        Public iddb As Integer
        Public verso As String
        Public L, H1 As Single
        Public tipo As String

        Public precalcolata As Boolean
        ''' <summary>
        ''' Both position fields start as "-", so a new structure reports no position change.
        ''' </summary>
        Public posIsolante As String = "-"
        Public Sisolante As Single

        Public oldposIsolante As String = "-"
        Public oldSisolante As Single

        Public Sub New()

        End Sub
#Region "Lettura/scrittura xml"

        ''' <summary>
        ''' Reads every attribute of an "s" element, then moves past it. The attribute names are the
        ''' short keys written by WriteXml, for example "i" for Sisolante and "opp" for
        ''' oldposIsolante. A missing string attribute sets its field to Nothing, which also
        ''' replaces the "-" default.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "s" Then
                nome = reader.GetAttribute("nome")
                codice = reader.GetAttribute("codice")
                verso = reader.GetAttribute("verso")
                iddb = reader.GetAttribute("id")
                guid = reader.GetAttribute("GUID")
                U = Val(reader.GetAttribute("u"))
                Yie = Val(reader.GetAttribute("y"))
                L = Val(reader.GetAttribute("l"))
                S = Val(reader.GetAttribute("s"))
                H1 = Val(reader.GetAttribute("h1"))
                tipo = reader.GetAttribute("t")

                ' "p" holds the True/False text written from the Boolean and is converted back
                ' implicitly.
                precalcolata = reader.GetAttribute("p")
                Sisolante = Val(reader.GetAttribute("i"))
                posIsolante = reader.GetAttribute("pp")

                oldSisolante = Val(reader.GetAttribute("oi"))
                oldposIsolante = reader.GetAttribute("opp")

                ' The element has no children, so ReadStartElement already moves past it.
                reader.ReadStartElement("s")
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes every field as an attribute of one "s" element. Sisolante and oldSisolante go
        ''' through Str without Trim, so they carry a leading space that Val ignores when reading.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("s")
            writer.WriteAttributeString("nome", nome)
            writer.WriteAttributeString("codice", codice)
            writer.WriteAttributeString("verso", verso)
            writer.WriteAttributeString("id", iddb)
            writer.WriteAttributeString("GUID", guid)
            writer.WriteAttributeString("u", Str(U).Trim())
            writer.WriteAttributeString("y", Str(Yie).Trim())
            writer.WriteAttributeString("l", Str(L).Trim())
            writer.WriteAttributeString("s", Str(S).Trim())
            writer.WriteAttributeString("h1", Str(H1).Trim())
            ' When tipo is Nothing this call fails; On Error Resume Next then skips the attribute
            ' and writing continues.
            writer.WriteAttributeString("t", tipo.ToString())

            writer.WriteAttributeString("p", precalcolata)
            writer.WriteAttributeString("i", Str(Sisolante))
            writer.WriteAttributeString("pp", posIsolante)

            writer.WriteAttributeString("oi", Str(oldSisolante))
            writer.WriteAttributeString("opp", oldposIsolante)

            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region
        ''' <summary>
        ''' Returns True when the position text differs, or when the two Sisolante values differ by
        ''' more than 0.01. For example, 0.10 against 0.08 differs by 0.02 and gives True; 0.100
        ''' against 0.105 differs by 0.005 and gives False.
        ''' </summary>
        Public Function haIntervento() As Boolean
            On Error Resume Next
            If posIsolante <> oldposIsolante Then Return True
            If Math.Abs(oldSisolante - Sisolante) > 0.01 Then Return True
            Return False
        End Function

#Region "Clonazione oggetto"
        ''' <summary>
        ''' Same BinaryFormatter deep copy as in clLocale; the copy keeps the source guid, and a
        ''' failure returns Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            On Error Resume Next
            Dim objToBeCloned As Object = Me
            Dim ms As New IO.MemoryStream

            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            bf.Serialize(ms, objToBeCloned)

            ms.Seek(0, IO.SeekOrigin.Begin)

            Dim NewObj As clStruttura = bf.Deserialize(ms)

            ms.Close()

            Return NewObj
        End Function
#End Region

    End Class

    ''' <summary>
    ''' List of structures stored as an "st" element with a count attribute "n", followed by that
    ''' many "s" children.
    ''' </summary>
    <Serializable()>
    Public Class clStrutture
        Inherits List(Of clStruttura)
        Implements ICloneable
        Implements IXmlSerializable
        Public Sub New()
        End Sub

#Region "Lettura/scrittura xml"

        ''' <summary>
        ''' Reads exactly n items and appends them to any already in the list; when n is 0 nothing
        ''' is read. n must match the child count, because each clStruttura.ReadXml reads whatever
        ''' element the reader is on.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "st" Then
                Dim n As Integer = reader.GetAttribute("n")
                reader.ReadStartElement("st")
                For i As Integer = 1 To n
                    Dim st As clStruttura = New clStruttura()
                    st.ReadXml(reader)
                    Add(st)
                Next
                ' The closing tag is consumed only when the reader actually stands on it.
                If reader.Name = "st" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes Count first so that ReadXml knows how many children to read.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteStartElement("st")
            writer.WriteAttributeString("n", Count.ToString())
            For Each st As clStruttura In Me
                st.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region
#Region "Clonazione oggetto"
        ''' <summary>
        ''' Deep-copies the list and every clStruttura in it; a failure returns Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            On Error Resume Next
            Dim objToBeCloned As Object = Me
            Dim ms As New IO.MemoryStream

            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            bf.Serialize(ms, objToBeCloned)

            ms.Seek(0, IO.SeekOrigin.Begin)

            Dim NewObj As clStrutture = bf.Deserialize(ms)

            ms.Close()

            Return NewObj
        End Function

#End Region
    End Class
End Namespace
