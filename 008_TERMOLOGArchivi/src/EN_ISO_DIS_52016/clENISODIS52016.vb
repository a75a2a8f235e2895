' Holds two serializable data types for an hourly building calculation: a vector of doubles with
' its index range, column, graph id and color, and a single hourly schedule record with
' ventilation, internal gains, set points and occupancy. Both types write themselves as compact
' XML elements with short attribute names and read them back. Errors are swallowed by On Error
' Resume Next, so an attribute that fails to convert leaves its field at its prior or default
' value. Schedule records are built from a semicolon-separated file by LoadData. checkData can
' then scan them for broken hour sequences and week gaps.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016

''' <summary>
''' Vector with load profile for validation on Engine
''' </summary>
<Serializable()> _
Public Class clEN_ISO_DIS_52016_VectorCompare
    Implements IXmlSerializable, ICloneable

    Enum E_INTERVAL As Integer
        _year = 0
        _month = 1
        _week = 2
        _sum = 3
    End Enum

    ''' <summary>
    ''' Starting with an empty list lets WriteXml read Values.Count on a freshly built instance.
    ''' </summary>
    Sub New()
        Values = New List(Of Double)
    End Sub
    ''' <summary>
    ''' Nome file dell'engine da cui vengono caricati i dati
    ''' </summary>
    Public Property fileNameEngine As String

    ''' <summary>
    ''' GUID dell'engine da cui vengono caricati i dati 
    ''' </summary>
    Public Property GUIDEngine As String

    Public Property Description As String
    Public Property Symbol As String
    Public Property UM As String

    ''' <summary>
    ''' Its length is written as the n attribute, and that count decides how many v elements ReadXml
    ''' reads back.
    ''' </summary>
    Public Property Values As List(Of Double)
    Public Property intervallo As Integer

    Public Property fromIndex As Integer
    Public Property toIndex As Integer

    Public Property column As Integer
    Public Property idGraph As Integer


    ''' <summary>
    ''' Kept in XML as the signed ARGB integer, so the alpha channel survives a round trip.
    ''' </summary>
    Public Property color As Drawing.Color

#Region "Serializzazione xml"
    ''' <summary>
    ''' Restituisce una copia di questa classe
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone would share the Values list, so a new list is built to keep edits on the
        ' copy away from the original. The other members are strings, integers and a Color
        ' structure.
        Dim copy As clEN_ISO_DIS_52016_VectorCompare = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_VectorCompare)
        If Me.Values IsNot Nothing Then copy.Values = New List(Of Double)(Me.Values)

        Return copy
    End Function

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' Only an element named vc is read; on any other element nothing is consumed.
        If reader.Name = "vc" Then
            ' The count must be taken before ReadStartElement moves past vc and its attributes. It
            ' fixes how many v children are consumed below.
            Dim n As Integer = reader.GetAttribute("n")

            Me.Symbol = reader.GetAttribute("s")
            Me.Description = reader.GetAttribute("d")
            Me.UM = reader.GetAttribute("u")

            Me.fromIndex = reader.GetAttribute("f")
            Me.toIndex = reader.GetAttribute("t")
            Me.column = reader.GetAttribute("c")

            Me.GUIDEngine = reader.GetAttribute("g")
            Me.fileNameEngine = reader.GetAttribute("e")

            Me.idGraph = reader.GetAttribute("h")
            Me.color = System.Drawing.Color.FromArgb(reader.GetAttribute("y"))

            Me.intervallo = reader.GetAttribute("i")
            ' Consumes the vc start tag so the reader reaches the v2 wrapper.
            reader.ReadStartElement("vc")

            reader.ReadStartElement("v2")


            Me.Values = New List(Of Double)()
            If n > 0 Then

                Dim v As Double
                For index = 0 To n - 1
                    ' Val parses only a period as decimal separator, matching the Str output of
                    ' WriteXml, so values round-trip whatever the current culture. For example,
                    ' 12.5 is written as "12.5" and read back as 12.5.
                    v = Val(reader.ReadElementString("v"))
                    Me.Values.Add(v)
                Next

            End If

            ' End tags are consumed only when present, because an empty v2 (n = 0) is written as a
            ' self-closing element with no separate end tag.
            If reader.Name = "v2" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

            If reader.Name = "vc" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If


        End If


    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("vc")
        ' n goes before the data so the reader knows how many v elements follow.
        writer.WriteAttributeString("n", Me.Values.Count.ToString())

        writer.WriteAttributeString("s", Me.Symbol)
        writer.WriteAttributeString("d", Me.Description)
        writer.WriteAttributeString("u", Me.UM)

        writer.WriteAttributeString("f", Me.fromIndex)
        writer.WriteAttributeString("t", Me.toIndex)
        writer.WriteAttributeString("c", Me.column)

        writer.WriteAttributeString("g", Me.GUIDEngine)
        writer.WriteAttributeString("e", Me.fileNameEngine)

        writer.WriteAttributeString("h", Me.idGraph)
        writer.WriteAttributeString("y", Me.color.ToArgb().ToString())

        writer.WriteAttributeString("i", Me.intervallo)

        writer.WriteStartElement("v2")
        For index = 0 To Me.Values.Count - 1
            ' Str puts a leading space before non-negative numbers, which Trim removes. Str always
            ' uses a period for decimals.
            writer.WriteElementString("v", Str(Me.Values(index)).Trim)
        Next
        writer.WriteEndElement()

        writer.WriteEndElement()

    End Sub
#End Region

End Class
''' <summary>
''' Singolo dato di un file csv di uso orario , per ogni ora dell anno. Definisce lo schedule di consumo/produzione di un edificio
''' </summary>
<Serializable()> _
Partial Public Class clEN_ISO_DIS_52016_Schedule
    Implements ICloneable, IXmlSerializable

    Public Property month As Integer
    Public Property day As Integer
    Public Property hour As Integer

    ''' <summary>
    ''' Week, day, hour and year are written only when above zero, and otherwise read back as 0.
    ''' </summary>
    Public Property week As Integer
    Public Property year As Integer


    ''' <summary>
    ''' Portata aria di ventilazione
    ''' </summary>
    Public Property vent As Double

    ''' <summary>
    ''' Definisce se il dato è plausibile/utilizzabile o no
    ''' </summary>
    Public Property OK As Boolean
    ''' <summary>
    ''' Definisce la formazione di condensa interna dell aria in ingresso
    ''' </summary>
    Public Property Moisture As Double

    Public Property internalGain As Double
    Public Property setPointH As Double
    Public Property setPointC As Double
    Public Property occupancy As Boolean

    ''' <summary>
    ''' Definisce la temperatura dell aria trattata ventilatore all interno dell edificio (residenziale o non residenziale)
    ''' </summary>
    Public Property InletAirTemp As Double


#Region "Serializzazione xml"
    ''' <summary>
    ''' Restituisce una copia di questa classe
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copy As clEN_ISO_DIS_52016_Schedule = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_Schedule)

        Return copy
    End Function

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "s" Then
            ' Day, hour, week and year are optional attributes, since WriteXml omits them when not
            ' above zero. A missing one leaves the field at its default 0.
            If reader.MoveToAttribute("d") Then
                Me.day = reader.GetAttribute("d")
            End If
            If reader.MoveToAttribute("ho") Then
                Me.hour = reader.GetAttribute("ho")
            End If
            If reader.MoveToAttribute("w") Then
                Me.week = reader.GetAttribute("w")
            End If
            If reader.MoveToAttribute("y") Then
                Me.year = reader.GetAttribute("y")
            End If
            ' Month is always written, so it is read without a presence test.
            Me.month = reader.GetAttribute("m")
            Me.vent = Val(reader.GetAttribute("v"))

            Me.internalGain = Val(reader.GetAttribute("i"))
            Me.setPointH = Val(reader.GetAttribute("sh"))
            Me.setPointC = Val(reader.GetAttribute("sc"))
            ' CBool accepts the "True"/"False" text produced by Boolean.ToString in WriteXml.
            Me.occupancy = CBool(reader.GetAttribute("o"))
            ' Moisture and inlet temperature are read only if present, so XML without them still
            ' loads, with both left at 0.
            If reader.MoveToAttribute("q") Then
                Me.Moisture = Val(reader.GetAttribute("q"))
            End If
            If reader.MoveToAttribute("inl") Then
                Me.InletAirTemp = Val(reader.GetAttribute("inl"))
            End If

            Me.OK = CBool(reader.GetAttribute("ok"))
            ' Consumes the s element. Its end tag is read only if the element was written with a
            ' separate closing tag rather than self-closed.
            reader.ReadStartElement("s")

            If reader.Name = "s" And reader.NodeType = Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("s")
        If Me.day > 0 Then writer.WriteAttributeString("d", Me.day)
        If Me.hour > 0 Then writer.WriteAttributeString("ho", Me.hour)
        If Me.week > 0 Then writer.WriteAttributeString("w", Me.week)
        If Me.year > 0 Then writer.WriteAttributeString("y", Me.year)
        writer.WriteAttributeString("m", Me.month)
        ' Str writes a period decimal separator and a leading space for non-negative values. Val
        ' skips that space on reading.
        writer.WriteAttributeString("v", Str(Me.vent))

        writer.WriteAttributeString("i", Str(Me.internalGain))
        writer.WriteAttributeString("sh", Str(Me.setPointH))
        writer.WriteAttributeString("sc", Str(Me.setPointC))
        writer.WriteAttributeString("o", Me.occupancy.ToString().Trim())
        writer.WriteAttributeString("q", Str(Me.Moisture))
        writer.WriteAttributeString("inl", Str(Me.InletAirTemp))
        writer.WriteAttributeString("ok", Me.OK.ToString())

        writer.WriteEndElement()
    End Sub
#End Region

    Public Shared Function LoadData(ByVal csvFile As String) As List(Of clEN_ISO_DIS_52016_Schedule)

        'per verificare che il file csv sia corretto , mi sono basato sul file finale uni-en-iso-52016-1-2017-energy-demand-calculations-1h.csv che c'è nella sottocartella , 
        'per cui devono esserci la colonna 8760 setPoint riscaldamento e colonna 8760 set point raffreddamento
        On Error Resume Next
        Dim F As Integer = FreeFile()
        FileOpen(F, csvFile, OpenMode.Input)

        '1° lettura fila
        Dim l As String = LineInput(F)
        ' Decimal commas become periods because Val accepts only a period, while fields are
        ' separated by semicolons. For example, "0,35" becomes "0.35" and parses to 0.35.
        l = l.Replace(",", ".")
        Dim r() As String = Split(l, ";")

        Dim result As List(Of clEN_ISO_DIS_52016_Schedule)

        ' Only the first line's column count is tested. With any count other than 9, a message box
        ' is shown and Nothing is returned.
        If r.Length = 9 Then

            result = New List(Of clEN_ISO_DIS_52016_Schedule)

            Dim index As Integer

            Do

                ' Rows whose first field isn't numeric, such as a header row, are skipped; that
                ' field is otherwise unused. Columns 1 to 8 map to month, week, day, hour,
                ' ventilation, internal gain, heating set point and cooling set point. Year,
                ' occupancy, moisture, inlet temperature and OK keep their defaults.
                If IsNumeric(r(0)) Then
                    result.Add(New clEN_ISO_DIS_52016_Schedule)
                    result(index).month = Val(r(1))
                    result(index).week = Val(r(2))
                    result(index).day = Val(r(3))

                    result(index).hour = Val(r(4))
                    result(index).vent = Val(r(5))
                    result(index).internalGain = Val(r(6))
                    result(index).setPointH = Val(r(7))
                    result(index).setPointC = Val(r(8))

                    ' index counts only added rows, so it stays aligned with result when rows are
                    ' skipped.
                    index += 1
                End If
                ' EOF is tested after a row is processed and before the next read, so the last
                ' line read is handled in the following pass.
                If EOF(F) Then Exit Do
                l = LineInput(F)
                l = l.Replace(",", ".")
                r = Split(l, ";")
            Loop
        Else
            MsgBox("Invalid number of columns", vbInformation + vbOKOnly, "Error")
        End If


        FileClose(F)

        Return result

    End Function

    Public Shared Function checkData(dati() As clEN_ISO_DIS_52016_Schedule, ByRef errore As String) As Boolean
        'effettua dei check sul file caricabile , in particolare per il metodo C , verifica che ci siano 8760 dati consecutivi
        'segnala gli step in cui ci sono dei blocchi mancanti (es. week da 10-40 perchè forse all ingresso si ha bisogno di 1 step di tempi 
        'dove deve essere riempito con quello precedente , per l analisi non è un problema se manca)
        On Error Resume Next
        Dim msg As New System.Text.StringBuilder
        ' Fewer than 25 records is reported as missing data, but the checks below still run.
        If dati Is Nothing OrElse dati.Length <= 24 Then
            msg.AppendLine("Missing data")
        End If
        Dim foundStart As Boolean
        Dim hour As Integer
        Dim lastMsg As String = "", m As String = ""

        Dim weekStart As Integer = dati(0).week

        For i = 0 To dati.Length - 1
            ' The hour check begins at the first record with hour 1, and earlier records are
            ' ignored by it. From then on an expected hour cycles through 1 to 24, and each record
            ' whose hour differs is reported with its 1-based step and week.
            If foundStart = False AndAlso dati(i).hour = 1 Then
                foundStart = True : hour = 1
            End If
            If foundStart Then
                If dati(i).hour <> hour Then msg.AppendLine(String.Format(My.Resources.Step_0_Week_1_some_data_is_mis, (i + 1).ToString(), dati(i).week.ToString()))
                ' The expected hour advances whether or not the record matched. So after hours 1,
                ' 2, 4, every later comparison is offset by one step.
                hour += 1
                If hour > 24 Then hour = 1
            End If

            If dati(i).week <> weekStart Then
                ' A week change counts as a gap when it jumps forward by more than one or goes
                ' backwards, but only when the distance is under 20. For example, week 10 to 12
                ' (difference 2) or 10 to 9 (difference -1) is reported. Week 52 to 1 (difference
                ' -51) passes as a year wrap, and 10 to 11 is normal.
                If Math.Abs(dati(i).week - weekStart) < 20 AndAlso ((dati(i).week - weekStart) > 1 OrElse dati(i).week - weekStart < 0) Then
                    m = String.Format(My.Resources.Step_0_Week_1_there_is_a_gap_i, (i + 1).ToString(), dati(i).week.ToString())
                    ' A gap message identical to the previous one is not appended again.
                    If lastMsg <> m Then msg.AppendLine(m)
                    lastMsg = m
                End If
            End If

            ' The reference week always becomes the current record's week, so each comparison is
            ' between neighbouring records.
            weekStart = dati(i).week
        Next
        errore = msg.ToString()
        ' Success means no message was collected, so the errore text also serves as the caller's
        ' list of problems.
        Return errore = ""
    End Function

End Class

End Namespace
