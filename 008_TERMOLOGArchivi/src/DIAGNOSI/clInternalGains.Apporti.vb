' Models internal heat gains: a list of gain entries, each with an occupant count, an activity
' level and a list of devices, whose Calcola sums a people term and per-device Area times Watt
' terms into Qint. All three types serialize to compact XML with short attribute names, nested as
' igs, then i, then dev, where each parent writes its child count and the reader uses that count
' to decide how many child elements to read. Optional values are omitted when they hold their
' defaults, and the readers reset fields before reading, so absent attributes come back as those
' defaults. Clone deep-copies through a binary formatter round trip.
Option Explicit On
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Namespace DIAGNOSI

  ''' <summary>
  ''' One device entry; its contribution is Area times Watt, which clInternalGain.Calcola adds only
  ''' when both are above zero.
  ''' </summary>
  <Serializable()>
  Public Class clInternalGains_Device
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Stored in XML by numeric value, so reordering or inserting members changes the meaning of
    ''' saved files.
    ''' </summary>
    Public Enum E_CATEGORY
      Uffici
      Attività_scolastiche
      Cura_della_salute__attività_clinica
      Cura_della_salute__attività_non_clinica
      Servizi_di_approvigionamento
      Esercizi_commerciali
      Luoghi_di_riunione
      Alberghi_e_pensioni
      Penitenziari
      Attività_sportive
      Illuminazione
      Processo
      Altro
    End Enum

    Public Property UM As String
    Public Property Name As String
    ''' <summary>
    ''' Generated fresh for each new instance and not part of the XML form, so every device read
    ''' from a file gets a new value; only Clone keeps it.
    ''' </summary>
    Public Property GUID As String = System.Guid.NewGuid.ToString
    Public Property Watt As Double
    Public Property Area As Double
    Public Property Category As E_CATEGORY
    Public Sub New()
      ' The default unit; WriteXml omits the u attribute when UM equals this text, and ReadXml
      ' restores it when u is absent.
      UM = "m²"
    End Sub

    ''' <summary>
    ''' Deep copy by BinaryFormatter serialization into memory and back; with On Error Resume Next
    ''' any failure makes the function return Nothing instead of raising.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clInternalGains_Device)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
      Return Nothing
    End Function

    ''' <summary>
    ''' Expects the reader positioned on a dev element; on any other node it does nothing and leaves
    ''' the reader where it is. Errors are skipped statement by statement, so a bad attribute leaves
    ''' that field at its reset value.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next
      Dim nome As String
      nome = reader.Name
      If nome = "dev" Then
        ' Reset first so that attributes WriteXml omitted (values of zero or less) read back as 0.
        Me.Watt = 0
        Me.Area = 0
        Me.Name = reader.GetAttribute("n")
        If reader.MoveToAttribute("g") = True Then
          Dim gg As String = reader.GetAttribute("g")
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("w") = True Then
          ' Val parses with a period as decimal separator regardless of culture, matching the Str
          ' output in WriteXml; for example w="12.5" gives 12.5.
          Me.Watt = Val(reader.GetAttribute("w"))
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("a") = True Then
          Me.Area = Val(reader.GetAttribute("a"))
          reader.MoveToElement()
        End If
        Me.Category = reader.GetAttribute("c")

        If reader.MoveToAttribute("u") = True Then
          Me.UM = reader.GetAttribute("u")
          reader.MoveToElement()
        Else
          Me.UM = "m²"
        End If

        ' Moves past the start tag; WriteXml always produces a self-closing dev, which leaves the
        ' reader on the following node, while a dev with an explicit closing tag lands on that end
        ' tag and is consumed by the check below.
        reader.ReadStartElement("dev")

        If reader.Name = "dev" AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If

      End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("dev")

      writer.WriteAttributeString("n", Me.Name)

      ' Zero and negative values are not written, so they read back as 0.
      If Me.Watt > 0 Then
        ' Str always uses a period separator and prefixes a space for non-negative numbers, hence
        ' the Trim.
        writer.WriteAttributeString("w", Str(Me.Watt).Trim())
      End If

      If Me.Area > 0 Then
        writer.WriteAttributeString("a", Str(Me.Area).Trim())
      End If

      writer.WriteAttributeString("c", Me.Category)

      If Me.UM <> "m²" Then writer.WriteAttributeString("u", Me.UM)

      writer.WriteEndElement()
    End Sub

  End Class

  ''' <summary>
  ''' A list of gain entries persisted as one igs root element, either to a file through Save and
  ''' Load or inside a larger document through ReadXml and WriteXml.
  ''' </summary>
  <Serializable()>
  Public Class clInternalGains
    Inherits List(Of clInternalGain)
    Implements ICloneable, IXmlSerializable

    Public Sub New()
      MyBase.New()
    End Sub
    ''' <summary>
    ''' Overwrites nf; the Finally closes the underlying stream even when WriteXml or the writer
    ''' throws.
    ''' </summary>
    Public Sub Save(ByVal nf As String)
      Dim file As StreamWriter
      Dim w As XmlTextWriter

      file = New StreamWriter(nf)
      Try
        w = New XmlTextWriter(file)
        WriteXml(w)
        w.Close()
      Finally
        file.Close()
      End Try
    End Sub
    ''' <summary>
    ''' Appends the entries in nf to the current contents rather than replacing them; a missing file
    ''' leaves the list unchanged.
    ''' </summary>
    Public Sub Load(ByVal nf As String)
      Dim fileReader As StreamReader
      Dim w As XmlTextReader

      If File.Exists(nf) = False Then Exit Sub

      fileReader = New StreamReader(nf)
      ' Count before loading, so the Catch can remove exactly the entries added by this call and
      ' leave earlier ones intact.
      Dim n0 As Integer = Count
      Try
        w = New XmlTextReader(fileReader)
        ' No resolver, so external entities and DTDs referenced by the file are not fetched.
        w.XmlResolver = Nothing
        ' A fresh reader sits before the first node with an empty Name; one Read moves it onto the
        ' root, which ReadXml requires. Files from Save start directly with igs because no XML
        ' declaration is written.
        If w.Name = "" Then w.Read()
        ReadXml(w)
        ' ReadXml swallows its own errors, so a parse failure shows only in the reader state;
        ' turning it into an exception here makes the rollback below run.
        If w.ReadState = ReadState.Error Then Throw New XmlException("Formato file non valido: " & nf)
        w.Close()
      Catch
        ' Example: with 2 entries before and 5 after a failed read, RemoveRange(2, 3) restores the
        ' original 2 before the error is rethrown.
        RemoveRange(n0, Count - n0)
        Throw
      Finally
        fileReader.Close()
      End Try
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clInternalGains)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
      Return Nothing
    End Function


    ''' <summary>
    ''' Reads the n count from igs, then exactly that many child entries; with n missing or 0 only
    ''' the start tag is consumed.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
      On Error Resume Next
      Dim nome As String
      nome = reader.Name
      If nome = "igs" Then
        Dim num As Integer
        num = reader.GetAttribute("n")
        reader.ReadStartElement("igs")

        If num > 0 Then
          For i = 0 To num - 1
            Dim d As New clInternalGain
            d.ReadXml(reader)
            Add(d)
          Next
        End If

        If reader.Name = "igs" AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If
      End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("igs")
      ' The count tells ReadXml how many child entries to read, so it must match the elements
      ' written below.
      writer.WriteAttributeString("n", Count.ToString())

      For i = 0 To Count - 1
        Me.Item(i).WriteXml(writer)
      Next

      writer.WriteEndElement()

    End Sub
  End Class

  ''' <summary>
  ''' One gain entry: occupants, activity, optional devices and flags; Calcola stores the resulting
  ''' total in Qint.
  ''' </summary>
  <Serializable()>
  Public Class clInternalGain
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Calcola has values for the first four members only; the others leave the per-person value at
    ''' 0, so occupants then add nothing.
    ''' </summary>
    Public Enum E_ACTIVITY
      Attività_sedentaria_ufficio_casa_scuola_laboratorio
      Attività_In_piedi_compere_laboratorio_industria_leggera
      Attività_In_piedi_commesso_lavori_domestici_lavori_a_macchina
      Attività_moderata_lavoro_pesante_a_macchina_lavoro_In_garage
      AttivitaCarrier_5
      AttivitaCarrier_6
      AttivitaCarrier_7
      AttivitaCarrier_8
      AttivitaCarrier_9
    End Enum

    Public Enum E_METODO_PERSONE
      UNIENISO8996
      CARRIER
    End Enum

    Public Property numPeople As Integer
    Public Property Activity As E_ACTIVITY
    Public Property Devices As List(Of clInternalGains_Device)
    Public Property OccupazioneBreve As Boolean
    Public Property ConsideraContemporaneita As Boolean
    Public Property MetodoPersone As E_METODO_PERSONE
    Public Property Qint As Double
    ''' <summary>
    ''' Also the value ReadXml assigns when the t attribute is missing.
    ''' </summary>
    Public Property Temperatura As Double = 20
    Public Property Semplice As Boolean

    Public Sub New()
      MyBase.New()
      MetodoPersone = E_METODO_PERSONE.UNIENISO8996

    End Sub
    ''' <summary>
    ''' Qint is 1.8 times the activity value times numPeople, plus Area times Watt for each device
    ''' with both above zero; n1 and n3 stay 1. Example: sedentary activity (70), 3 people and one
    ''' device with Area 50 and Watt 10 give 1.8*70*3 + 50*10 = 378 + 500 = 878.
    ''' </summary>
    Public Sub Calcola()
      Dim q As Double = 0
      Dim n1 As Integer = 1
      Dim n2 As Integer = numPeople
      Dim q1 As Double
      Dim F1 As Double = 1.8
      n1 = 1
      Dim n3 As Integer = 1
      Dim d1 As Double
      Select Case Activity
        Case E_ACTIVITY.Attività_sedentaria_ufficio_casa_scuola_laboratorio
          q1 = 70
          d1 = 1.2
        Case E_ACTIVITY.Attività_In_piedi_compere_laboratorio_industria_leggera
          q1 = 93
          d1 = 1.6
        Case E_ACTIVITY.Attività_In_piedi_commesso_lavori_domestici_lavori_a_macchina
          q1 = 116
          d1 = 2.0
        Case E_ACTIVITY.Attività_moderata_lavoro_pesante_a_macchina_lavoro_In_garage
          q1 = 165
          d1 = 2.8
      End Select

      q = F1 * q1 * n2 * n1 * n3
      If Me.Devices IsNot Nothing Then
        Dim S As Double
        Dim W As Double
        Dim ni As Integer = Me.Devices.Count
        For i = 0 To ni - 1
          S = 0
          W = 0
          S = Devices(i).Area
          W = Devices(i).Watt
          ' Devices with zero or negative Area or Watt contribute nothing.
          If S > 0 And W > 0 Then
            q += S * W * n1 * n3
          End If
        Next
      End If
      Qint = q
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clInternalGain)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
      Return Nothing
    End Function
    ''' <summary>
    ''' Accepts element name i, as WriteXml writes it, or ig. Fields are reset or defaulted first,
    ''' so omitted attributes read back as 0, False, UNIENISO8996 and 20. Devices is replaced only
    ''' when n is above zero; otherwise it keeps its current value.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
      On Error Resume Next
      Dim nome As String
      nome = reader.Name
      If nome = "i" OrElse nome = "ig" Then
        Me.numPeople = 0
        Me.Activity = 0
        If reader.MoveToAttribute("m") = True Then
          Dim mm As String = reader.GetAttribute("m")
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("p") = True Then
          Me.numPeople = reader.GetAttribute("p")
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("g") = True Then
          Dim gg As String = reader.GetAttribute("g")
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("a") = True Then
          Me.Activity = Val(reader.GetAttribute("a"))
          reader.MoveToElement()
        End If

        Dim gid As String = ""
        Semplice = False
        If reader.MoveToAttribute("s") = True Then
          Semplice = TraduciBool(reader.GetAttribute("s"))
          reader.MoveToElement()
        End If


        Dim Ndev As Integer
        ' n is written only when Devices exists; when it is absent the Nothing result converts to
        ' 0 and no device elements are read.
        Ndev = reader.GetAttribute("n")

        If reader.MoveToAttribute("o") = True Then
          Me.OccupazioneBreve = TraduciBool(reader.GetAttribute("o"))
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("c") = True Then
          Me.ConsideraContemporaneita = TraduciBool(reader.GetAttribute("c"))
          reader.MoveToElement()
        End If
        If reader.MoveToAttribute("y") = True Then
          ' A true y selects CARRIER; WriteXml writes it as 1 whenever MetodoPersone is not the
          ' first member.
          Me.MetodoPersone = If(TraduciBool(reader.GetAttribute("y")), E_METODO_PERSONE.CARRIER, E_METODO_PERSONE.UNIENISO8996)
          reader.MoveToElement()
        Else
          Me.MetodoPersone = E_METODO_PERSONE.UNIENISO8996
        End If
        If reader.MoveToAttribute("t") = True Then
          Me.Temperatura = Val(reader.GetAttribute("t"))
          reader.MoveToElement()
        Else
          Me.Temperatura = 20
        End If

        ' Consumes the start tag so any device children come next; after a self-closing i the
        ' reader is already on the following node and the end check below does not fire.
        If reader.NodeType = XmlNodeType.Element Then
          reader.ReadStartElement()
        End If

        If Ndev > 0 Then
          Me.Devices = New List(Of clInternalGains_Device)
          For i = 0 To Ndev - 1
            Dim d As New clInternalGains_Device
            d.ReadXml(reader)
            Devices.Add(d)
          Next
        End If

        If (reader.Name = "i" OrElse reader.Name = "ig") AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If

      End If
    End Sub

    ''' <summary>
    ''' Exactly True or 1 gives True; any other text, including Nothing or lowercase true, gives
    ''' False.
    ''' </summary>
    Shared Function TraduciBool(v As String) As Boolean
      If v = "True" OrElse v = "1" Then Return True
      Return False
    End Function

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("i")
      ' Zero values are omitted because ReadXml resets these fields to 0.
      If Me.numPeople <> 0 Then writer.WriteAttributeString("p", Me.numPeople)
      If Me.Activity <> 0 Then writer.WriteAttributeString("a", Me.Activity)
      If Me.Semplice = True Then writer.WriteAttributeString("s", "1")
      If Me.OccupazioneBreve = True Then writer.WriteAttributeString("o", "1")
      If Me.ConsideraContemporaneita = True Then writer.WriteAttributeString("c", "1")
      If Me.MetodoPersone <> 0 Then writer.WriteAttributeString("y", "1")
      ' Written every time, unlike the other attributes.
      writer.WriteAttributeString("t", Str(Me.Temperatura).Trim())

      ' With Devices Nothing neither n nor device elements are written, and reading back leaves
      ' Devices unset.
      If Devices IsNot Nothing Then
        writer.WriteAttributeString("n", Devices.Count.ToString())

        For i = 0 To Devices.Count - 1
          Me.Devices(i).WriteXml(writer)
        Next
      End If

      writer.WriteEndElement()

    End Sub
  End Class

End Namespace
