' Hourly presence-schedule entries and their window lists are saved to compact XML, read back and
' deep-copied. clSchedulingPresenza reads its attributes, steps inside its element and passes the
' same reader to each child reader in a fixed order: internal gain, windows, moisture, then inlet
' air. WriteXml must emit children in that same order. clWindows is a list of clWindow whose "n"
' attribute tells ReadXml how many "w" children to read, and Save/Load tie it to a file. Every
' method here except Equals, Save and Load runs under On Error Resume Next, so bad input leaves
' fields partly set instead of raising.
Imports System.IO.File
Imports System.Xml

Namespace DIAGNOSI
''' <summary>
''' One hourly schedule slot, written as a "p" element whose optional children are the internal
''' gain, windows, moisture and inlet-air objects.
''' </summary>
<Serializable()> _
Public Class clSchedulingPresenza : Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Stored as attribute "o", which is always written.
    ''' </summary>
    Public Property Ora As Integer
    ''' <summary>
    ''' Stored as attribute "gi", which is always written.
    ''' </summary>
    Public Property Giorno As Integer
    ''' <summary>
    ''' Stored as attribute "v", which is left out when the value is zero.
    ''' </summary>
    Public Property Valore As Double
    Public Property InternalGain As clInternalGain
    Public Property Moisture As clMoisture
    Public Property Windows As clWindows
    Public Property Schermo As Boolean
    Public Property ChiusuraOscurante As Boolean
    Public Property Tau As Double
    Public Property InletAirTemp As clInletAirTemp
    ''' <summary>
    ''' Stored as attribute "oc", which is written only when True.
    ''' </summary>
    Public Property occupancy As Boolean

    ''' <summary>
    ''' Hour and day start at 1, not 0, so a new slot already points at a valid hour and day.
    ''' </summary>
    Sub New()
        Ora = 1
        Giorno = 1
    End Sub


    ''' <summary>
    ''' Deep copy made by a binary round trip through memory. BinaryFormatter requires every object
    ''' it reaches to be serializable, and under Resume Next any failure makes the function return
    ''' Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim ms As New System.IO.MemoryStream
        Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        b.Serialize(ms, Me)
        ' Rewinds to the start; without this Deserialize would begin reading at the end of the
        ' data just written.
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Clone = b.Deserialize(ms)
        ms.Close()
    End Function


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' No schema is given; the XML shape is set only by ReadXml and WriteXml.
        Return Nothing
    End Function

    ''' <summary>
    ''' Accepts both the short "p" and the long "pre" element names. The reader must sit on that
    ''' start element, otherwise nothing is read. On return the reader is positioned after the
    ''' element, ready for the next sibling.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        Dim s As String
        If reader.Name = "p" OrElse reader.Name = "pre" Then
            'il numero dell'elemento nella collezione
            If reader.MoveToAttribute("n") Then
                s = reader.GetAttribute("n")
                reader.MoveToElement()
            End If

            'il numero del giorno
            If reader.MoveToAttribute("g") Then
                s = reader.GetAttribute("g")
                reader.MoveToElement()
            End If

            'l'ora relativa
            Ora = reader.GetAttribute("o")
            ' The text is converted to Integer implicitly; if the conversion fails, Resume Next
            ' skips the assignment and Giorno keeps its old value.
            Giorno = reader.GetAttribute("gi")

            'recupero del valore
            If reader.MoveToAttribute("v") Then
                ' Val reads the number with a dot as decimal separator whatever the culture,
                ' matching Str in WriteXml. For example ".5" gives 0.5, and "2.5x" gives 2.5.
                Valore = Val(reader.GetAttribute("v"))
                reader.MoveToElement()
            Else
                ' A missing "v" means zero, because WriteXml leaves out zero values.
                Valore = 0
            End If

            'Schermo arretrato
            s = ""
            ' s is cleared first, so an absent "s" leaves Schermo unchanged rather than resetting
            ' it. Both "1" (written by WriteXml) and "True" count as set.
            If reader.MoveToAttribute("s") Then
                s = reader.GetAttribute("s")
                reader.MoveToElement()
            End If
            If s <> "" Then
                Schermo = (s = "1" OrElse s = "True")
            End If

            'chiusura oscurante
            s = ""
            ' Same rule as for Schermo: an absent "c" leaves the current value unchanged.
            If reader.MoveToAttribute("c") Then
                s = reader.GetAttribute("c")
                reader.MoveToElement()
            End If
            If s <> "" Then
                ChiusuraOscurante = (s = "1" OrElse s = "True")
            End If

            'recupero del tau
            s = ""
            If reader.MoveToAttribute("t") Then
                s = reader.GetAttribute("t")
                reader.MoveToElement()
            End If
            If s <> "" Then
                ' An absent or empty "t" attribute leaves Tau unchanged.
                Tau = Val(s)
            End If

            'recupero della rideterminazione dell'occupazione
            s = ""
            If reader.MoveToAttribute("oc") Then
                s = reader.GetAttribute("oc")
                reader.MoveToElement()
            End If
            If s <> "" Then
                ' CBool accepts "True"/"False" or numeric text; WriteXml writes "True". Unlike the
                ' other flags, an absent "oc" resets occupancy to False.
                occupancy = CBool(s)
            Else
                occupancy = False
            End If

            ' Only InternalGain is cleared before the children are read. Windows, Moisture and
            ' InletAirTemp keep any earlier instance when their child element is missing.
            InternalGain = Nothing
            ' Steps inside the element so that the reader sits on the first child.
            If reader.NodeType = XmlNodeType.Element AndAlso (reader.Name = "pre" OrElse reader.Name = "p") Then
                reader.ReadStartElement(reader.Name)
            End If
            ' Each child is read only if the reader is on it right now, so the order i/ig, y/ws,
            ' m/ms, t/ta must match WriteXml. A child placed out of order is not read.
            If reader.Name = "i" OrElse reader.Name = "ig" Then

                InternalGain = New clInternalGain
                InternalGain.ReadXml(reader)
            End If

            ' "y" is the name clWindows.WriteXml writes; "ws" is also accepted.
            If reader.Name = "y" OrElse reader.Name = "ws" Then

                Windows = New clWindows
                Windows.ReadXml(reader)
            End If

            If reader.Name = "m" OrElse reader.Name = "ms" Then

                Moisture = New clMoisture
                Moisture.ReadXml(reader)
            End If

            ' This "t" is a child element name; it is separate from the "t" attribute that holds
            ' Tau.
            If reader.Name = "t" OrElse reader.Name = "ta" Then

                InletAirTemp = New clInletAirTemp
                InletAirTemp.ReadXml(reader)
            End If


            ' The closing tag is consumed only when the reader is on it, so that a caller reading
            ' several slots in a row lands on the next one.
            If (reader.Name = "pre" OrElse reader.Name = "p") AndAlso (reader.NodeType = XmlNodeType.EndElement) Then

                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the short "p" form. Zero and False values are left out, and ReadXml maps them back to
    ''' defaults. Example: Ora 8, Giorno 3, Valore 0.5, Schermo True gives &lt;p o="8" gi="3" v=".5"
    ''' s="1"&gt;.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("p")
        writer.WriteAttributeString("o", Ora)
        writer.WriteAttributeString("gi", Giorno)
        ' Str puts a leading space before non-negative numbers, hence Trim. It always uses a dot
        ' as separator, so Val can read the value back under any culture.
        If Valore <> 0 Then writer.WriteAttributeString("v", Str(Valore).Trim)

        If Schermo Then writer.WriteAttributeString("s", "1")
        If ChiusuraOscurante Then writer.WriteAttributeString("c", "1")
        If Tau <> 0 Then writer.WriteAttributeString("t", Str(Tau).Trim)

        If occupancy Then writer.WriteAttributeString("oc", occupancy.ToString.Trim)
        ' The children are written in the order ReadXml checks for them; changing one order means
        ' changing the other.
        If InternalGain IsNot Nothing Then
            InternalGain.WriteXml(writer)
        End If

        If Windows IsNot Nothing Then
            Windows.WriteXml(writer)
        End If
        If Moisture IsNot Nothing Then
            Moisture.WriteXml(writer)
        End If

        If InletAirTemp IsNot Nothing Then
            InletAirTemp.WriteXml(writer)
        End If

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Compares field by field and returns False at the first difference. The sub-objects are
    ''' compared through selected fields only, not through their own Equals.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean

        Dim Src As clSchedulingPresenza = obj

        If Giorno <> Src.Giorno Then
            Return False
        End If
        If Valore <> Src.Valore Then
            Return False
        End If
        If ChiusuraOscurante <> Src.ChiusuraOscurante Then
            Return False
        End If
        If Tau <> Src.Tau Then
            Return False
        End If
        If occupancy <> Src.occupancy Then
            Return False
        End If
        ' The same three-way check is used for every sub-object: both Nothing counts as equal,
        ' exactly one Nothing counts as different, and if both are present the listed fields are
        ' compared. Moisture is compared only on Gint.
        If Moisture Is Nothing AndAlso Src.Moisture IsNot Nothing Then
            Return False
        ElseIf Moisture IsNot Nothing AndAlso Src.Moisture Is Nothing Then
            Return False
        ElseIf Moisture IsNot Nothing AndAlso Src.Moisture IsNot Nothing Then
            If Moisture.Gint <> Src.Moisture.Gint Then
                Return False
            End If
        End If
        If InletAirTemp Is Nothing AndAlso Src.InletAirTemp IsNot Nothing Then
            Return False
        ElseIf InletAirTemp IsNot Nothing AndAlso Src.InletAirTemp Is Nothing Then
            Return False
        ElseIf InletAirTemp IsNot Nothing AndAlso Src.InletAirTemp IsNot Nothing Then
            If InletAirTemp.TInl <> Src.InletAirTemp.TInl Then
                Return False
            End If
        End If
        If InternalGain Is Nothing AndAlso Src.InternalGain IsNot Nothing Then
            Return False
        ElseIf InternalGain IsNot Nothing AndAlso Src.InternalGain Is Nothing Then
            Return False
        ElseIf InternalGain IsNot Nothing AndAlso Src.InternalGain IsNot Nothing Then
            If InternalGain.Temperatura <> Src.InternalGain.Temperatura Then
                Return False
            End If
            If InternalGain.OccupazioneBreve <> Src.InternalGain.OccupazioneBreve Then
                Return False
            End If
            If InternalGain.ConsideraContemporaneita <> Src.InternalGain.ConsideraContemporaneita Then
                Return False
            End If
            If InternalGain.MetodoPersone <> Src.InternalGain.MetodoPersone Then
                Return False
            End If
            If InternalGain.numPeople <> Src.InternalGain.numPeople Then
                Return False
            End If
            If InternalGain.Semplice <> Src.InternalGain.Semplice Then
                Return False
            End If

            If InternalGain.Activity <> Src.InternalGain.Activity Then
                Return False
            End If
            If InternalGain.Qint <> Src.InternalGain.Qint Then
                Return False
            End If

            ' Devices are compared by count and then by index, so the same devices in a different
            ' order count as different.
            If InternalGain.Devices Is Nothing AndAlso Src.InternalGain.Devices IsNot Nothing Then
                Return False
            ElseIf InternalGain.Devices IsNot Nothing AndAlso Src.InternalGain.Devices Is Nothing Then
                Return False
            ElseIf InternalGain.Devices IsNot Nothing AndAlso Src.InternalGain.Devices IsNot Nothing Then
                If InternalGain.Devices.Count <> Src.InternalGain.Devices.Count Then
                    Return False
                End If

                For i = 0 To InternalGain.Devices.Count - 1
                    If InternalGain.Devices(i).UM <> Src.InternalGain.Devices(i).UM Then
                        Return False
                    End If
                    If InternalGain.Devices(i).Area <> Src.InternalGain.Devices(i).Area Then
                        Return False
                    End If
                    If InternalGain.Devices(i).Watt <> Src.InternalGain.Devices(i).Watt Then
                        Return False
                    End If
                    If InternalGain.Devices(i).Category <> Src.InternalGain.Devices(i).Category Then
                        Return False
                    End If
                Next
            End If
        End If
        If Windows Is Nothing AndAlso Src.Windows IsNot Nothing Then
            Return False
        ElseIf Windows IsNot Nothing AndAlso Src.Windows Is Nothing Then
            Return False
        ElseIf Windows IsNot Nothing AndAlso Src.Windows IsNot Nothing Then
            If Windows.hApertura <> Src.Windows.hApertura Then
                Return False
            End If
            If Windows.nAir <> Src.Windows.nAir Then
                Return False
            End If
            If Windows.Semplice <> Src.Windows.Semplice Then
                Return False
            End If
            If Windows.Count <> Src.Windows.Count Then
                Return False
            End If
            ' Windows are compared by index on Hapribile, OreApertura and PercArea; the window ID
            ' is not compared.
            For i1 = 0 To Windows.Count - 1
                If Windows(i1).Hapribile <> Src.Windows(i1).Hapribile Then
                    Return False
                End If
                If Windows(i1).OreApertura <> Src.Windows(i1).OreApertura Then
                    Return False
                End If
                If Windows(i1).PercArea <> Src.Windows(i1).PercArea Then
                    Return False
                End If
            Next
        End If


        ' Reached only when every compared field matched.
        Return True

    End Function
End Class


''' <summary>
''' One window entry, stored as a "w" element that carries only attributes.
''' </summary>
<Serializable()> _
Public Class clWindow : Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Stored as attribute "i", which is always written.
    ''' </summary>
    Public Property ID As Integer

    ''' <summary>
    ''' OreApertura, PercArea and Hapribile are stored as "o", "a" and "h", each left out when zero.
    ''' </summary>
    Public Property OreApertura As Double
    Public Property PercArea As Double
    Public Property Hapribile As Double


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Deep copy by binary round trip; under Resume Next a failure returns Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim ms As New System.IO.MemoryStream
        Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        b.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Clone = b.Deserialize(ms)
        ms.Close()
    End Function


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads only an element named "w"; any other node leaves the object and the reader unchanged.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        Dim s As String
        If reader.Name = "w" Then
            'il numero dell'elemento nella collezione
            If reader.MoveToAttribute("m") Then
                s = reader.GetAttribute("m")
                reader.MoveToElement()
            End If

            'il numero del giorno
            If reader.MoveToAttribute("g") Then
                s = reader.GetAttribute("g")
                reader.MoveToElement()
            End If

            ID = reader.GetAttribute("i")

            ' The three values are reset to zero first, so a missing attribute means zero. This
            ' matches WriteXml leaving zero values out.
            PercArea = 0
            OreApertura = 0
            Hapribile = 0
            If reader.MoveToAttribute("a") Then
                PercArea = Val(reader.GetAttribute("a"))
                reader.MoveToElement()
            End If

            If reader.MoveToAttribute("o") Then
                OreApertura = Val(reader.GetAttribute("o"))
                reader.MoveToElement()
            End If
            If reader.MoveToAttribute("h") Then
                Hapribile = Val(reader.GetAttribute("h"))
                reader.MoveToElement()
            End If


            ' XmlWriter closes an element with no content as <w ... />. On that empty form,
            ' ReadStartElement moves straight to the next node, so the end-tag check below applies
            ' only to the <w></w> form.
            If reader.Name = "w" AndAlso reader.NodeType = XmlNodeType.Element Then
                reader.ReadStartElement("w")
            End If

            If reader.Name = "w" AndAlso (reader.NodeType = XmlNodeType.EndElement) Then

                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("w")
        writer.WriteAttributeString("i", ID)
        If PercArea <> 0 Then writer.WriteAttributeString("a", Str(PercArea).Trim)
        If OreApertura <> 0 Then writer.WriteAttributeString("o", Str(OreApertura).Trim)
        If Hapribile <> 0 Then writer.WriteAttributeString("h", Str(Hapribile).Trim)
        writer.WriteEndElement()
    End Sub


End Class

''' <summary>
''' A list of windows plus the ventilation settings shared by them, stored as a "y" element with one
''' "w" child per window.
''' </summary>
<Serializable()> _
Public Class clWindows : Inherits List(Of clWindow) : Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    Public Property hApertura As Double
    Public Property nAir As Double
    Public Property Semplice As Boolean


    ''' <summary>
    ''' Writes the list as the root element of the file and replaces any existing content. No
    ''' declaration is written, and errors here are not suppressed.
    ''' </summary>
    Public Sub Save(nf As String)

        Using dest As New System.IO.StreamWriter(nf)
            Dim wr As New XmlTextWriter(dest)
            WriteXml(wr)
            wr.Close()
            dest.Close()
        End Using

    End Sub

    ''' <summary>
    ''' A missing file returns silently. Items are added with Add and the list is not cleared first,
    ''' so loading into a non-empty list appends to it.
    ''' </summary>
    Public Sub Load(nf As String)
        If Not System.IO.File.Exists(nf) Then Exit Sub

        Using src As New System.IO.StreamReader(nf)
            Dim rd As New Xml.XmlTextReader(src)
            ' A new reader has an empty Name until its first Read. One Read moves it onto the root
            ' element written by Save.
            If rd.Name = "" Then rd.Read()
            ReadXml(rd)
            ' ReadXml suppresses its own errors, so the reader's Error state is the only sign of a
            ' malformed file; it is turned into an exception here.
            If rd.ReadState = ReadState.Error Then Throw New XmlException("Formato file non valido: " & nf)
            rd.Close()
            src.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Deep copy by binary round trip, including the list items and the three settings; under
    ''' Resume Next a failure returns Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim ms As New System.IO.MemoryStream
        Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        b.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Clone = b.Deserialize(ms)
        ms.Close()
    End Function


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "y" OrElse reader.Name = "ws" Then

            ' hApertura and nAir are reset so that a missing attribute means zero. Semplice keeps
            ' its value when "s" is absent.
            hApertura = 0
            nAir = 0

            If reader.MoveToAttribute("h") Then
                hApertura = Val(reader.GetAttribute("h"))
                reader.MoveToElement()
            End If
            If reader.MoveToAttribute("a") Then
                nAir = Val(reader.GetAttribute("a"))
                reader.MoveToElement()
            End If
            If reader.MoveToAttribute("s") Then
                Semplice = clInternalGain.TraduciBool(reader.GetAttribute("s"))
                reader.MoveToElement()
            End If

            ' The "n" attribute alone decides how many "w" children are read. For example, n="3"
            ' leads to three clWindow.ReadXml calls, each moving past one window. A missing "n"
            ' means zero, which matches WriteXml leaving it out for an empty list.
            Dim numElem As Integer
            If reader.MoveToAttribute("n") Then
                numElem = reader.GetAttribute("n")
            Else
                numElem = 0
            End If

            ' For an empty <y ... /> this moves past the whole element, so the end check below
            ' does not fire.
            reader.ReadStartElement()
            If numElem > 0 Then
                For i = 0 To numElem - 1
                    Dim ElemA As New clWindow
                    ElemA.ReadXml(reader)
                    Add(ElemA)
                Next

            End If

            ' Consumes </y> or </ws> only when the reader is on it, leaving the reader on whatever
            ' follows.
            If (reader.Name = "ws" OrElse reader.Name = "y") AndAlso (reader.NodeType = XmlNodeType.EndElement) Then
                reader.ReadEndElement()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Count is written as "n" before the children so that ReadXml knows how many to read. For an
    ''' empty list, "n" and the children are both left out.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("y")
        If hApertura <> 0 Then writer.WriteAttributeString("h", Str(hApertura).Trim)
        If nAir <> 0 Then writer.WriteAttributeString("a", Str(nAir).Trim)
        If Semplice Then writer.WriteAttributeString("s", "1")
        If Count > 0 Then writer.WriteAttributeString("n", Count.ToString)

        For i = 0 To Count - 1
            ' Each window writes its own "w" element inside the open "y".
            Me(i).WriteXml(writer)
        Next

        writer.WriteEndElement()
    End Sub

End Class
End Namespace
