' Saves and loads the object's whole state as one XML element and makes deep copies of it. ReadXml
' and WriteXml handle the same sections in the same order: scalar settings first, then general,
' climate, input_t, output_t, structures, schedule, results, climatetailored, sonde and
' DataCalcolo. Each list section carries its record count in an "n" attribute. For climate,
' schedule and climatetailored, the writer drops each record's day and hour and any week or year
' that repeats the previous one; the reader rebuilds them. Carica and Salva wrap these two methods
' with a file stream, and Clone copies the whole object graph in memory.
Imports TERMOLOG.Archivi.clArchiviSQLGeometria
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports GeometriaWinForm
Imports System.Math
Imports TERMOLOG.Archivi
Imports Meta.Numerics.Matrices

Namespace EN_ISO_DIS_52016
    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable

        ''' <summary>
        ''' Exchanges the two callers' variables in place; both arguments are ByRef, so the caller's
        ''' values change.
        ''' </summary>
        Public Sub swap(ByRef a As Integer, ByRef b As Integer)
            Dim tmp = a
            a = b
            b = tmp
        End Sub

        ''' <summary>
        ''' Makes a deep copy by binary-serializing the whole object graph into memory and reading
        ''' it back, so the copy shares no objects with the source; every type reached from here
        ''' must be serializable for this to work.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ms As New System.IO.MemoryStream
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(ms, Me)
            ms.Seek(0, IO.SeekOrigin.Begin)
            Dim o As clEN_ISO_DIS_52016 = bf.Deserialize(ms)
            ms.Close()
            Return o
        End Function

        ''' <summary>
        ''' Returning Nothing is what the IXmlSerializable contract expects when no schema is
        ''' supplied.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads into the current instance rather than building a new one, so a field whose
        ''' optional element is absent and that is not given a default below keeps whatever value it
        ''' already had. Elements must appear in the order WriteXml writes them, because each is
        ''' matched only against the reader's current node.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' Any error in a step is skipped and the next statement runs, so a malformed value or
            ' a missing required element leaves that field unchanged instead of stopping the load.
            On Error Resume Next
            ' A freshly created reader has no current node and an empty Name, so one Read moves it
            ' onto the root element before the name check.
            If reader.Name = "" Then
                reader.Read()
            End If
            If reader.Name = "MotoreOrario" Then
                reader.ReadStartElement("MotoreOrario")
                ' GUID is read without a name check, so it must be the first child; GUID_UI after
                ' it is optional.
                GUID = reader.ReadElementString("GUID")
                If reader.Name = "GUID_UI" Then
                    GUID_UI = reader.ReadElementString("GUID_UI")
                End If
                GUIDZona = reader.ReadElementString("GUIDZona")
                ' An absent GUID_Locale resets the field to an empty string rather than keeping
                ' the old value.
                If reader.Name = "GUID_Locale" Then
                    LastGUIDLocale = reader.ReadElementString("GUID_Locale")
                Else
                    LastGUIDLocale = ""
                End If
                If reader.Name = "CosaCalcolo" Then
                    CosaCalcolo = CInt(reader.ReadElementString("CosaCalcolo"))
                End If
                ' Files without TipoDiCalcolo load as REALE; Val parses the text that Str wrote,
                ' which may carry a leading space.
                If reader.Name = "TipoDiCalcolo" Then
                    TipoDiCalcolo = Val(reader.ReadElementString("TipoDiCalcolo"))
                Else
                    TipoDiCalcolo = E_CALCOLO_ORARIO.REALE
                End If
                ' Name, Des, Mod and ls are read in this fixed order with no presence check, so
                ' WriteXml must always emit all four.
                Name = reader.ReadElementString("Name")
                Description = reader.ReadElementString("Des")
                ModificaDatiClimatici = CBool(reader.ReadElementString("Mod"))
                LastZona = CInt(reader.ReadElementString("ls"))
                If reader.Name = "tari" Then
                    usaTempAria = CBool(reader.ReadElementString("tari"))
                End If
                ' The element named lat holds Longitudine and long holds latitudine; WriteXml uses
                ' the same pairing, so files load back unchanged, and changing only one side would
                ' swap the two values.
                If reader.Name = "lat" Then
                    Longitudine = Val(reader.ReadElementString("lat"))
                End If
                If (reader.Name = "long") Then
                    latitudine = Val(reader.ReadElementString("long"))
                End If
                If reader.Name = ("tz") Then
                    TimeZone = CInt(reader.ReadElementString("tz"))
                End If
                ' Absent ss defaults to True and absent sah to False, whatever the instance held
                ' before.
                If reader.Name = "ss" Then
                    SoleSemplice = CBool(reader.ReadElementString("ss"))
                Else
                    SoleSemplice = True
                End If
                If reader.Name = "sah" Then
                    SettatoAshrae = CBool(reader.ReadElementString("sah"))
                Else
                    SettatoAshrae = False
                End If
                ' The general section is read by its own class, which consumes its element; when
                ' it is absent, the existing general object is kept.
                If reader.Name = "general" Then
                    general = New clEN_ISO_DIS_52016_GeneralData()
                    general.ReadXml(reader)
                End If

                If reader.Name = "climate" Then
                    ' The attributes give the record count and the day and hour of the first
                    ' record. GetAttribute returns Nothing for a missing attribute, which CInt
                    ' turns into 0.
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    Dim defaultDay = CInt(reader.GetAttribute("d"))
                    Dim defaultHour = CInt(reader.GetAttribute("h"))
                    Dim defaultWeek As Integer
                    Dim defaultYear As Integer

                    reader.ReadStartElement("climate")
                    ' When n is 0 the array is not resized, so the previous climate array stays in
                    ' place.
                    If lenght > 0 Then
                        ReDim climate(lenght - 1)
                        For i = 0 To lenght - 1
                            climate(i) = New clEN_ISO_DIS_52016_Climate
                            climate(i).ReadXml(reader)
                            ' A week or year of 0 means "same as the previous record". The first
                            ' record always sets the running value, so saved weeks 1,0,0,2 load as
                            ' 1,1,1,2.
                            If (i = 0 Or climate(i).week <> 0) Then defaultWeek = climate(i).week
                            If (i = 0 Or climate(i).year <> 0) Then defaultYear = climate(i).year
                            ' Day and hour come from running counters, not the file: the hour runs
                            ' 1..24 and the day 1..7. For example, d=1 and h=23 give (1,23),
                            ' (1,24), (2,1).
                            climate(i).hour = defaultHour
                            climate(i).day = defaultDay
                            climate(i).week = defaultWeek
                            climate(i).year = defaultYear
                            defaultHour += 1
                            If defaultHour = 25 Then
                                defaultHour = 1
                                defaultDay += 1
                                If defaultDay = 8 Then
                                    defaultDay = 1
                                End If
                            End If
                        Next
                    End If
                    ' For n=0 the writer emits an empty element, which ReadStartElement passes
                    ' over entirely, so the closing tag is consumed only when the reader actually
                    ' stands on one.
                    If reader.Name = "climate" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If
                ' Input records are read one per iteration. As with climate, a count of 0 leaves
                ' the existing input_t array unchanged.
                If reader.Name = "input_t" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("input_t")
                    If lenght > 0 Then
                        ReDim input_t(lenght - 1)
                        For i = 0 To lenght - 1
                            input_t(i) = New clEN_ISO_DIS_52016_Input_t
                            input_t(i).ReadXml(reader)
                        Next
                    End If
                    If reader.Name = "input_t" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "output_t" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("output_t")
                    If lenght > 0 Then
                        ReDim output_t(lenght - 1)
                        For i = 0 To lenght - 1
                            output_t(i) = New clEN_ISO_DIS_52016_Output_t
                            output_t(i).ReadXml(reader)
                        Next
                    End If
                    If reader.Name = "output_t" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                ' Unlike the arrays, the structures list is replaced whenever the element is
                ' present, so n=0 leaves it empty rather than keeping old entries.
                If reader.Name = "structures" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("structures")
                    structures = New List(Of clEN_ISO_DIS_52016_Structure)
                    If lenght > 0 Then
                        For i = 0 To lenght - 1
                            Dim s = New clEN_ISO_DIS_52016_Structure
                            s.ReadXml(reader)
                            structures.Add(s)
                        Next
                    End If
                    If reader.Name = "structures" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "schedule" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    Dim defaultDay = CInt(reader.GetAttribute("d"))
                    Dim defaultHour = CInt(reader.GetAttribute("h"))
                    Dim defaultWeek As Integer
                    Dim defaultYear As Integer

                    reader.ReadStartElement("schedule")
                    If lenght > 0 Then
                        ReDim schedule(lenght - 1)
                        For i = 0 To lenght - 1
                            schedule(i) = New clEN_ISO_DIS_52016_Schedule
                            schedule(i).ReadXml(reader)
                            ' Week and year are carried forward from the previous record exactly
                            ' as in the climate block.
                            If (i = 0 Or schedule(i).week <> 0) Then defaultWeek = schedule(i).week
                            If (i = 0 Or schedule(i).year <> 0) Then defaultYear = schedule(i).year
                            schedule(i).hour = defaultHour
                            schedule(i).day = defaultDay
                            schedule(i).week = defaultWeek
                            schedule(i).year = defaultYear


                            ' As in the climate block, the hour steps 1..24 and the day advances
                            ' only when the hour wraps. Example: d=7, h=24 gives (7,24), (1,1),
                            ' (1,2). WriteXml stores only the first record's day and hour, so the
                            ' loaded values follow this rule whatever was saved.
                            defaultHour += 1
                            If defaultHour = 25 Then
                                defaultHour = 1
                                defaultDay += 1
                                If defaultDay = 8 Then
                                    defaultDay = 1
                                End If
                            End If
                        Next
                    End If
                    If reader.Name = "schedule" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If

                End If

                ' Values is rebuilt only when n is greater than 0, so n=0 keeps the current list,
                ' while a missing results element clears it.
                If reader.Name = "results" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("results")
                    If lenght > 0 Then
                        Values = New List(Of clEN_ISO_DIS_52016_VectorValue)
                        For i = 0 To lenght - 1
                            Dim cValue = New clEN_ISO_DIS_52016_VectorValue
                            cValue.ReadXml(reader)
                            Values.Add(cValue)
                        Next
                    End If
                    If reader.Name = "results" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                Else
                    Values = Nothing
                End If

                ' The tailored climate uses the same count, first day/hour and week/year
                ' carry-forward rules as the climate block.
                If reader.Name = "climatetailored" Then
                    Dim lenght = CInt(reader.GetAttribute("n"))
                    Dim defaultDay = CInt(reader.GetAttribute("d"))
                    Dim defaultHour = CInt(reader.GetAttribute("h"))
                    Dim defaultWeek As Integer
                    Dim defaultYear As Integer

                    reader.ReadStartElement("climatetailored")
                    If lenght > 0 Then
                        ReDim climateTailored(lenght - 1)
                        For i = 0 To lenght - 1
                            climateTailored(i) = New clEN_ISO_DIS_52016_Climate
                            climateTailored(i).ReadXml(reader)
                            If (i = 0 Or climateTailored(i).week <> 0) Then defaultWeek = climateTailored(i).week
                            If (i = 0 Or climateTailored(i).year <> 0) Then defaultYear = climateTailored(i).year
                            climateTailored(i).hour = defaultHour
                            climateTailored(i).day = defaultDay
                            climateTailored(i).week = defaultWeek
                            climateTailored(i).year = defaultYear
                            ' Same stepping as schedule and the climate block: the day advances
                            ' only when the hour wraps.
                            defaultHour += 1
                            If defaultHour = 25 Then
                                defaultHour = 1
                                defaultDay += 1
                                If defaultDay = 8 Then
                                    defaultDay = 1
                                End If
                            End If
                        Next
                    End If
                    If reader.Name = "climatetailored" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                ' The probe dictionary is always replaced before this check, so a file without
                ' sonde loads with an empty dictionary rather than the old one.
                Sonde = New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
                If reader.Name = "sonde" Then
                    Dim snLenght = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("sonde")
                    If snLenght > 0 Then

                        For snL = 0 To snLenght - 1
                            ' Each snd element gives its record count in n and its dictionary key
                            ' in k.
                            Dim numDati = CInt(reader.GetAttribute("n"))
                            Dim numSonda = CInt(reader.GetAttribute("k"))

                            reader.ReadStartElement("snd")

                            Dim sqn As New clEN_ISO_DIS_52016_Probes
                            For i = 0 To numDati - 1

                                Dim cSncr As New clEN_ISO_DIS_52016_Probe
                                ' MoveToAttribute returns False when an attribute is absent,
                                ' leaving that field as a new probe sets it. WriteXml omits
                                ' attributes whose value is zero, so zero values come back this
                                ' way.
                                If reader.MoveToAttribute("a") Then cSncr.asoleli = Val(reader.GetAttribute("a"))
                                If reader.MoveToAttribute("e") Then cSncr.extraF = Val(reader.GetAttribute("e"))
                                If reader.MoveToAttribute("f1") Then cSncr.Fi_int_a = Val(reader.GetAttribute("f1"))
                                If reader.MoveToAttribute("f2") Then cSncr.Fi_sol_zi = Val(reader.GetAttribute("f2"))
                                If reader.MoveToAttribute("f3") Then cSncr.Fsh = Val(reader.GetAttribute("f3"))
                                If reader.MoveToAttribute("h") Then cSncr.Hksol = Val(reader.GetAttribute("h"))
                                If reader.MoveToAttribute("i1") Then cSncr.IsoleliDiff = Val(reader.GetAttribute("i1"))
                                If reader.MoveToAttribute("i2") Then cSncr.IsoleliDir = Val(reader.GetAttribute("i2"))
                                If reader.MoveToAttribute("p") Then cSncr.Passo = CInt(Val(reader.GetAttribute("p")))
                                If reader.MoveToAttribute("t1") Then cSncr.Teta_nodoEst = Val(reader.GetAttribute("t1"))
                                If reader.MoveToAttribute("t2") Then cSncr.T_int_r_mn = Val(reader.GetAttribute("t2"))
                                If reader.MoveToAttribute("w") Then cSncr.Wksol = Val(reader.GetAttribute("w"))
                                ' The reader is now sitting on an attribute; ReadStartElement
                                ' first moves back to the owning s element and then past it,
                                ' whether it is empty or has a closing tag.
                                reader.ReadStartElement("s")
                                If reader.Name = "s" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                                    reader.ReadEndElement()
                                End If
                                sqn.Add(cSncr)
                            Next

                            If reader.Name = "snd" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                                reader.ReadEndElement()
                            End If

                            ' If two snd elements share a key, Add raises an error that On Error
                            ' Resume Next skips, so only the first list for that key is kept.
                            Sonde.Add(numSonda, sqn)
                        Next
                    End If
                    If reader.Name = "sonde" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If


                ' The text is day/month/year. It is parsed with that fixed order, whatever the
                ' current culture. A file without this element loads as 2010-01-01.
                If reader.Name = "DataCalcolo" Then
                    DataCalcolo = DateTime.ParseExact(reader.ReadElementString("DataCalcolo"), "dd/MM/yyyy H:m", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    DataCalcolo = New DateTime(2010, 1, 1)
                End If

                ' Closes the root element only if the reader has arrived at it, so a file that
                ' ends early does not move the reader further.
                If reader.Name = "MotoreOrario" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes every section, including empty ones with n="0", in the order ReadXml expects.
        ''' Climate and schedule records are changed in place while they are written and restored
        ''' straight after, so these arrays must not be read elsewhere during a save.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            ' Errors are skipped here as well, so a failing step leaves the output without that
            ' part rather than stopping the save.
            On Error Resume Next
            writer.WriteStartElement("MotoreOrario")
            writer.WriteElementString("GUID", GUID)
            ' GUID_UI and GUID_Locale are always written, so files saved here take the present
            ' branch of their optional checks in ReadXml.
            writer.WriteElementString("GUID_UI", GUID_UI)
            writer.WriteElementString("GUIDZona", GUIDZona)
            writer.WriteElementString("GUID_Locale", LastGUIDLocale)
            writer.WriteElementString("CosaCalcolo", CStr(CInt(CosaCalcolo)))
            ' Str always uses a period as the decimal separator and Val reads it the same way, so
            ' numbers round-trip regardless of the machine's culture.
            writer.WriteElementString("TipoDiCalcolo", Str(TipoDiCalcolo))
            writer.WriteElementString("Name", Name)
            writer.WriteElementString("Des", Description)
            ' Booleans and integers are turned into text by implicit conversion, for example
            ' "True" or "False", which CBool and CInt parse back.
            writer.WriteElementString("Mod", ModificaDatiClimatici)
            writer.WriteElementString("ls", LastZona)
            writer.WriteElementString("tari", usaTempAria)
            ' The lat/long pairing here matches ReadXml; keep the two in step.
            writer.WriteElementString("lat", Str(Longitudine))
            writer.WriteElementString("long", Str(latitudine))
            writer.WriteElementString("tz", TimeZone)
            writer.WriteElementString("ss", SoleSemplice)
            writer.WriteElementString("sah", SettatoAshrae)
            ' A missing general object writes nothing, and ReadXml then keeps whatever general it
            ' already had.
            If general IsNot Nothing Then
                general.WriteXml(writer)
            End If

            ' Each record is written with day and hour set to 0 and with week or year set to 0
            ' when it equals the previous record's value. ReadXml rebuilds the dropped values from
            ' the n, d and h attributes.
            If climate IsNot Nothing Then
                writer.WriteStartElement("climate")
                writer.WriteAttributeString("n", climate.Length.ToString())
                ' Only the first record's day and hour are stored. Later records get consecutive
                ' hours on load, whatever they held when saved.
                writer.WriteAttributeString("d", climate(0).day.ToString)
                writer.WriteAttributeString("h", climate(0).hour.ToString)
                Dim week = climate(0).week
                Dim year = climate(0).year
                Dim day = climate(0).day
                Dim hour = climate(0).hour
                For i = 0 To climate.Length - 1
                    ' The comparison is with the previous record's real value, so weeks 1,1,2 are
                    ' written as 1,0,2.
                    If i > 0 And week = climate(i).week Then
                        climate(i).week = 0
                    End If
                    If i > 0 And year = climate(i).year Then
                        climate(i).year = 0
                    End If
                    ' The true day and hour are saved in locals so they can be put back once this
                    ' record has been written.
                    day = climate(i).day
                    climate(i).day = 0
                    hour = climate(i).hour
                    climate(i).hour = 0
                    climate(i).WriteXml(writer)
                    ' Restores the zeroed fields, then keeps this record's real week and year for
                    ' comparison with the next one.
                    If climate(i).week = 0 Then climate(i).week = week
                    If climate(i).year = 0 Then climate(i).year = year
                    climate(i).day = day
                    climate(i).hour = hour
                    week = climate(i).week
                    year = climate(i).year
                Next
                writer.WriteEndElement()
            Else
                ' An empty section is still written so the reader finds every element in order;
                ' ReadXml keeps its existing climate array for n=0.
                writer.WriteStartElement("climate")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' Input and output records are written as they are, with no compression, one child
            ' element each.
            If input_t IsNot Nothing Then
                writer.WriteStartElement("input_t")
                writer.WriteAttributeString("n", input_t.Length.ToString())
                For i = 0 To input_t.Length - 1
                    input_t(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("input_t")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            If output_t IsNot Nothing Then
                writer.WriteStartElement("output_t")
                writer.WriteAttributeString("n", output_t.Length.ToString())
                For i = 0 To output_t.Length - 1
                    output_t(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("output_t")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' Structures are written in list order, and ReadXml adds them back in that order.
            If structures IsNot Nothing Then
                writer.WriteStartElement("structures")
                writer.WriteAttributeString("n", structures.Count.ToString())
                For i = 0 To structures.Count - 1
                    structures(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("structures")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' Schedule uses the same week/year compression and day/hour removal as climate.
            If schedule IsNot Nothing Then
                writer.WriteStartElement("schedule")
                writer.WriteAttributeString("n", schedule.Length.ToString())
                writer.WriteAttributeString("d", schedule(0).day.ToString)
                writer.WriteAttributeString("h", schedule(0).hour.ToString)
                Dim week = schedule(0).week
                Dim year = schedule(0).year
                Dim day = schedule(0).day
                Dim hour = schedule(0).hour
                For i = 0 To schedule.Length - 1
                    If i > 0 And week = schedule(i).week Then
                        schedule(i).week = 0
                    End If
                    If i > 0 And year = schedule(i).year Then
                        schedule(i).year = 0
                    End If
                    day = schedule(i).day
                    schedule(i).day = 0
                    hour = schedule(i).hour
                    schedule(i).hour = 0
                    schedule(i).WriteXml(writer)
                    If schedule(i).week = 0 Then schedule(i).week = week
                    If schedule(i).year = 0 Then schedule(i).year = year
                    schedule(i).day = day
                    schedule(i).hour = hour
                    week = schedule(i).week
                    year = schedule(i).year

                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("schedule")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' Result vectors are written one by one; ReadXml rebuilds the list only when n is
            ' greater than 0.
            If Values IsNot Nothing Then
                writer.WriteStartElement("results")
                writer.WriteAttributeString("n", Values.Count.ToString())
                For i = 0 To Values.Count - 1
                    Values(i).WriteXml(writer)

                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("results")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' The tailored climate is saved with the same scheme as climate, so the same reader
            ' logic can restore it.
            If climateTailored IsNot Nothing Then
                writer.WriteStartElement("climatetailored")
                writer.WriteAttributeString("n", climateTailored.Length.ToString())
                writer.WriteAttributeString("d", climateTailored(0).day.ToString)
                writer.WriteAttributeString("h", climateTailored(0).hour.ToString)
                Dim week = climateTailored(0).week
                Dim year = climateTailored(0).year
                Dim day = climateTailored(0).day
                Dim hour = climateTailored(0).hour
                For i = 0 To climateTailored.Length - 1
                    If i > 0 And week = climateTailored(i).week Then
                        climateTailored(i).week = 0
                    End If
                    If i > 0 And year = climateTailored(i).year Then
                        climateTailored(i).year = 0
                    End If
                    day = climateTailored(i).day
                    climateTailored(i).day = 0
                    hour = climateTailored(i).hour
                    climateTailored(i).hour = 0
                    climateTailored(i).WriteXml(writer)
                    If climateTailored(i).week = 0 Then climateTailored(i).week = week
                    If climateTailored(i).year = 0 Then climateTailored(i).year = year
                    climateTailored(i).day = day
                    climateTailored(i).hour = hour
                    week = climateTailored(i).week
                    year = climateTailored(i).year

                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("climatetailored")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If


            ' The probes section is always written, with one snd per dictionary entry whose key is
            ' kept in the k attribute.
            writer.WriteStartElement("sonde")
            writer.WriteAttributeString("n", Sonde.Count.ToString())
            For Each s In Sonde
                writer.WriteStartElement("snd")
                writer.WriteAttributeString("n", s.Value.Count.ToString())
                writer.WriteAttributeString("k", s.Key)
                For i = 0 To s.Value.Count - 1
                    writer.WriteStartElement("s")
                    ' Comparing with Nothing compares with the numeric default, so a zero value
                    ' writes no attribute and ReadXml leaves that field as a new probe sets it.
                    If s.Value(i).asoleli <> Nothing Then
                        writer.WriteAttributeString("a", Str(s.Value(i).asoleli))
                    End If
                    If s.Value(i).extraF <> Nothing Then
                        writer.WriteAttributeString("e", Str(s.Value(i).extraF))
                    End If
                    If s.Value(i).Fi_int_a <> Nothing Then
                        writer.WriteAttributeString("f1", Str(s.Value(i).Fi_int_a))
                    End If
                    If s.Value(i).Fi_sol_zi <> Nothing Then
                        writer.WriteAttributeString("f2", Str(s.Value(i).Fi_sol_zi))
                    End If
                    If s.Value(i).Fsh <> Nothing Then
                        writer.WriteAttributeString("f3", Str(s.Value(i).Fsh))
                    End If
                    If s.Value(i).Hksol <> Nothing Then
                        writer.WriteAttributeString("h", Str(s.Value(i).Hksol))
                    End If
                    If s.Value(i).IsoleliDiff <> Nothing Then
                        writer.WriteAttributeString("i1", Str(s.Value(i).IsoleliDiff))
                    End If
                    If s.Value(i).IsoleliDir <> Nothing Then
                        writer.WriteAttributeString("i2", Str(s.Value(i).IsoleliDir))
                    End If
                    ' Passo is written with Str like the others and read back with CInt(Val(...)).
                    If s.Value(i).Passo <> Nothing Then
                        writer.WriteAttributeString("p", Str(s.Value(i).Passo))
                    End If
                    If s.Value(i).Teta_nodoEst <> Nothing Then
                        writer.WriteAttributeString("t1", Str(s.Value(i).Teta_nodoEst))
                    End If
                    If s.Value(i).T_int_r_mn <> Nothing Then
                        writer.WriteAttributeString("t2", Str(s.Value(i).T_int_r_mn))
                    End If
                    If s.Value(i).Wksol <> Nothing Then
                        writer.WriteAttributeString("w", Str(s.Value(i).Wksol))
                    End If

                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            ' The stamp is the current clock time, not the loaded DataCalcolo, so every save
            ' updates it. Hour and minute are not padded: day 5, month 3, 9:07 gives "05/03/yyyy
            ' 9:7", which the reader's "H:m" pattern accepts.
            writer.WriteElementString("DataCalcolo",
                                      Date.Now.Day.ToString("00") & "/" & Date.Now.Month.ToString("00") & "/" &
                                      Date.Now.Year.ToString("0000") & " " & Date.Now.Hour & ":" & Date.Now.Minute)

            ' Closes MotoreOrario, which ReadXml consumes at the end of a load.
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Loads a saved file into this instance, or into the instance passed in, leaving the other
        ''' one untouched.
        ''' </summary>
        Sub Carica(nomeOFolder As String, Optional istanzaMotore As clEN_ISO_DIS_52016 = Nothing)
            ' A missing path returns without changing anything; errors after this point are
            ' skipped instead of raised.
            If Not IO.File.Exists(nomeOFolder) Then Return
            On Error Resume Next
            Dim s As New IO.StreamReader(nomeOFolder)
            Dim r As New XmlTextReader(s)

            ' Either way, fields that the file does not carry keep the target object's current
            ' values.
            If IsNothing(istanzaMotore) Then
                ReadXml(r)
            Else
                istanzaMotore.ReadXml(r)
            End If

            r.Close()
            s.Close()


        End Sub

        ''' <summary>
        ''' Writes the whole object to the given path through WriteXml.
        ''' </summary>
        Sub Salva(nome As String)
            ' A StreamWriter opened on a path replaces any existing file with that name.
            Dim s As New IO.StreamWriter(nome)
            Dim x As New XmlTextWriter(s)
            WriteXml(x)
            x.Close()
            s.Close()
        End Sub

    End Class


End Namespace
