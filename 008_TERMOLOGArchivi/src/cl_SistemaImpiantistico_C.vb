' Defines a plant-system object with hydronic and air distribution parts, a list collection of
' such objects, and two small result holders, each with hand-written XML reading and writing and
' cloning. Both system constructors create every result holder, so the result properties never
' start as Nothing. The inherited Tipologia picks which distribution result holder backs each
' monthly and seasonal property, for both reading and writing. ReadXml consumes elements in the
' same order WriteXml emits them: base data, then the hydronic part, then the air part. Result
' holders are marked XmlIgnore, so XmlSerializer leaves them out of the serialized object.
Option Explicit On
Imports System.Xml.Serialization
Imports RensaTra
<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_Potenze
   Implements System.Xml.Serialization.IXmlSerializable
   Implements System.ICloneable

   ''' <summary>
   ''' The only value held; WriteXml omits it when it is zero, and ReadXml leaves it unchanged when
   ''' the element is absent.
   ''' </summary>
   Public Fi_des As Double



   Sub New()

   End Sub


   Public Sub Azzero()
      On Error Resume Next
      ' Back to the state of a new instance, which WriteXml saves as an empty wrapper element.
      Fi_des = 0
   End Sub

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

      ' Returning Nothing is the usual IXmlSerializable answer; the format comes entirely from
      ' ReadXml and WriteXml.
      Return Nothing

   End Function

   Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

      ' The reader is touched only when it sits on this wrapper element; otherwise it is left
      ' where it is, so the caller can go on reading.
      If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_Potenze" Then
         reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_Potenze")

         ' Str writes with a dot and a leading space for positives, and Val skips the space and
         ' reads the dot regardless of culture: Str(12.5) gives " 12.5", and Val(" 12.5") gives
         ' 12.5 back.
         If reader.Name = "Fi_des" Then Fi_des = Val(reader.ReadElementString("Fi_des"))

         ' An empty wrapper is written self-closed, and ReadStartElement then consumes it whole;
         ' this check keeps the reader from eating the parent's end tag in that case.
         If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_Potenze" Then reader.ReadEndElement()

      End If

   End Sub

   Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next

      writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_Potenze")

      If Fi_des <> 0 Then writer.WriteElementString("Fi_des", Str(Fi_des))

      writer.WriteEndElement()

   End Sub


   ''' <summary>
   ''' A shallow copy is enough because the only field is a Double.
   ''' </summary>
   Function Clone() As Object Implements ICloneable.Clone
      On Error Resume Next
      Dim nObj As cl_SistemaImpiantistico_H_C_OUTPUT_Potenze = CType(MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_Potenze)
      Return nObj

   End Function

End Class


<Serializable()>
<XmlRoot("SIC")>
Public Class cl_SistemaImpiantistico_C
   Inherits cl_SistemaImpiantistico
   Implements ICloneable


   ''' <summary>
   ''' Parameterless constructor, as XmlSerializer requires; it builds every distribution part and
   ''' result holder so later property access finds objects, and it sets the default code "SIC1".
   ''' </summary>
   Sub New()
      DistribuzioneIdronica = New cl_Distribuzione_SI_Acqua_H_C
      DistribuzioneAeraulica = New cl_Distribuzione_SI_Aria_H_C

      outFI = New cl_SistemaImpiantistico_H_C_OUTPUT_Potenze
      outDURATA = New cl_SistemaImpiantistico_C_OUTPUT_Durata
      outFABB = New cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni
      outDISDir = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta
      outDISAria = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica
      outDISIdro = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica
      outACC = New cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo

      Codice = "SIC1"
   End Sub

   ''' <summary>
   ''' Same setup as the parameterless constructor, but passes the type to the base class; any new
   ''' holder must be created in both constructors.
   ''' </summary>
   Public Sub New(_Tipologia As E_TIPOLOGIA_Sistema_Impiantistico)
      MyBase.New(_Tipologia)

      DistribuzioneIdronica = New cl_Distribuzione_SI_Acqua_H_C
      DistribuzioneAeraulica = New cl_Distribuzione_SI_Aria_H_C

      outFI = New cl_SistemaImpiantistico_H_C_OUTPUT_Potenze
      outDURATA = New cl_SistemaImpiantistico_C_OUTPUT_Durata
      outFABB = New cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni
      outDISDir = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta
      outDISAria = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica
      outDISIdro = New cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica
      outACC = New cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo

      Codice = "SIC1"

   End Sub

   ''' <summary>
   ''' XmlSerializer stores these two parts under the short element names x100 and x101.
   ''' </summary>
   <XmlElement("x100")>
   Property DistribuzioneIdronica As cl_Distribuzione_SI_Acqua_H_C
   <XmlElement("x101")>
   Property DistribuzioneAeraulica As cl_Distribuzione_SI_Aria_H_C
   <XmlIgnore>
   Property outFI As cl_SistemaImpiantistico_H_C_OUTPUT_Potenze
   <XmlIgnore>
   Property outDURATA As cl_SistemaImpiantistico_C_OUTPUT_Durata
   <XmlIgnore>
   Property outFABB As cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni
   <XmlIgnore>
   Property outDISDir As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta
   <XmlIgnore>
   Property outDISAria As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica
   <XmlIgnore>
   Property outDISIdro As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica
   <XmlIgnore>
   Property outACC As cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo

   ''' <summary>
   ''' True when the part matching Tipologia does not have its tabular/simplified flag set; Diretto
   ''' gives False, and any other type falls out of the Select and returns the Boolean default,
   ''' False.
   ''' </summary>
   ReadOnly Property Distribuzione_E_Analitica As Boolean
      Get
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Return Not DistribuzioneIdronica.boolTabellareIdronico
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Return Not DistribuzioneAeraulica.boolSemplificatoAeraulico
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Return False
         End Select
      End Get
   End Property

   ''' <summary>
   ''' Returns True for the first unit in Edificio.UTA that has Serve_C set and whose GUID_SI_C
   ''' equals this system's GUID, and passes that unit's GUID out through guidUTA. guidUTA is
   ''' cleared first, so a False result leaves it empty.
   ''' </summary>
   Function Utilizzato_Da_Qualche_UTA(Edificio As Edificio.Edificio, Optional ByRef guidUTA As String = "") As Boolean
      On Error Resume Next : guidUTA = ""

      For Each n In Edificio.UTA
         If n.Serve_C Then
            If n.GUID_SI_C = Me.GUID Then guidUTA = n.GUID : Return True
         End If
      Next

      Return False

   End Function

   ''' <summary>
   ''' Same search as Utilizzato_Da_Qualche_UTA, but over Edificio.CentraliTermiche.
   ''' </summary>
   Function Utilizzato_Da_Qualche_CT(Edificio As Edificio.Edificio, Optional ByRef GUIDCentrale As String = "") As Boolean
      On Error Resume Next : GUIDCentrale = ""

      For Each n In Edificio.CentraliTermiche
         If n.Serve_C Then
            If n.GUID_SI_C = Me.GUID Then GUIDCentrale = n.GUID : Return True
         End If
      Next

      Return False

   End Function

   ''' <summary>
   ''' Same search, but over Edificio.Accumuli, and only units whose Tipo equals tipoAccumulo are
   ''' checked.
   ''' </summary>
   Function Utilizzato_Da_Qualche_Accumulo(Edificio As Edificio.Edificio, tipoAccumulo As cl_Accumulo.E_TIPO, Optional ByRef GUIDAccumulo As String = "") As Boolean
      On Error Resume Next : GUIDAccumulo = ""

      For Each n In Edificio.Accumuli
         If n.Tipo = tipoAccumulo Then
            If n.Serve_C Then
               If n.GUID_SI_C = Me.GUID Then GUIDAccumulo = n.GUID : Return True
            End If
         End If
      Next

      Return False

   End Function

   ''' <summary>
   ''' Sums the twelve monthly values. For Aeraulico it reads the default indexed property of the
   ''' air result. Diretto and other types add nothing and give 0.
   ''' </summary>
   ReadOnly Property out_Qaux_d_Stagionale As Double
      Get
         Dim qo As Double = 0
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : For nMese = 0 To 11 : qo += outDISIdro.Qaux_d(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : For nMese = 0 To 11 : qo += outDISAria(nMese) : Next
         End Select
         Return qo
      End Get
   End Property

   ''' <summary>
   ''' Sums the twelve monthly Qs_in of the holder chosen by Tipologia; twelve months of 10 each
   ''' give 120.
   ''' </summary>
   ReadOnly Property out_Qs_in_Stagionale As Double
      Get
         Dim qo As Double = 0

         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : For nMese = 0 To 11 : qo += outDISIdro.Qs_in(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : For nMese = 0 To 11 : qo += outDISAria.Qs_in(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : For nMese = 0 To 11 : qo += outDISDir.Qs_in(nMese) : Next
         End Select

         Return qo
      End Get
   End Property

   ReadOnly Property out_Qd_in_Stagionale As Double
      Get
         Dim qo As Double = 0

         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : For nMese = 0 To 11 : qo += outDISIdro.Qd_in(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : For nMese = 0 To 11 : qo += outDISAria.Qd_in(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : For nMese = 0 To 11 : qo += outDISDir.Qd_in(nMese) : Next
         End Select

         Return qo
      End Get
   End Property


   ''' <summary>
   ''' Being the default property, it lets callers index the system itself, as sic(3) for Qd_in at
   ''' index 3. Reads and writes go to whichever holder Tipologia selects, so values set before a
   ''' type change stay in the old holder.
   ''' </summary>
   Default Property out_Qd_in(nMese As Integer) As Double
      Get
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Return outDISIdro.Qd_in(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Return outDISAria.Qd_in(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Return outDISDir.Qd_in(nMese)
         End Select
      End Get
      Set(value As Double)
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : outDISIdro.Qd_in(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : outDISAria.Qd_in(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : outDISDir.Qd_in(nMese) = value
         End Select
      End Set
   End Property

   ''' <summary>
   ''' Same routing by Tipologia as out_Qd_in, for Qs_in.
   ''' </summary>
   Property out_Qs_in(nMese As Integer) As Double
      Get
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Return outDISIdro.Qs_in(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Return outDISAria.Qs_in(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Return outDISDir.Qs_in(nMese)
         End Select
      End Get
      Set(value As Double)
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : outDISIdro.Qs_in(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : outDISAria.Qs_in(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : outDISDir.Qs_in(nMese) = value
         End Select
      End Set
   End Property

   ReadOnly Property out_Qgn_out_Stagionale As Double
      Get
         Dim qo As Double = 0
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : For nMese = 0 To 11 : qo += outDISIdro.Qgn_out(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : For nMese = 0 To 11 : qo += outDISAria.Qgn_out(nMese) : Next
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : For nMese = 0 To 11 : qo += outDISDir.Qgn_out(nMese) : Next
         End Select
         Return qo
      End Get
   End Property


   ''' <summary>
   ''' Same routing by Tipologia as out_Qd_in, for Qgn_out; out_Qgn_out_Stagionale sums these twelve
   ''' values.
   ''' </summary>
   Property out_Qgn_out(nMese As Integer) As Double
      Get
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Return outDISIdro.Qgn_out(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Return outDISAria.Qgn_out(nMese)
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Return outDISDir.Qgn_out(nMese)
         End Select
      End Get
      Set(value As Double)
         Select Case Tipologia
            Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : outDISIdro.Qgn_out(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : outDISAria.Qgn_out(nMese) = value
            Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : outDISDir.Qgn_out(nMese) = value
         End Select
      End Set
   End Property

   ''' <summary>
   ''' Not tied to IXmlSerializable, so it runs only when called directly. After the base and the
   ''' two distribution parts, it skips an optional Distribuzione_SI_C block.
   ''' </summary>
   Public Sub ReadXml(reader As System.Xml.XmlReader)
      On Error Resume Next

      If reader.Name = "SistemaImpiantistico_C" Then
         reader.ReadStartElement("SistemaImpiantistico_C")

         MyBase.ReadXml(reader)

         DistribuzioneIdronica.ReadXml(reader)
         DistribuzioneAeraulica.ReadXml(reader)

         If reader.Name = "Distribuzione_SI_C" Then
            reader.ReadStartElement("Distribuzione_SI_C")

            ' Reads and discards each child of Distribuzione_SI_C until the closing tag. Err is
            ' cleared each time and the loop stops on the first error, for example a child that is
            ' not a simple text element, so it cannot spin on a node it fails to consume.
            While ((reader.Name <> "Distribuzione_SI_C"))
               Err.Clear()
               reader.ReadElementString(reader.Name)
               If Err.Number <> 0 Then Exit While
            End While

            If reader.Name = "Distribuzione_SI_C" Then reader.ReadEndElement()

         End If

         If reader.Name = "SistemaImpiantistico_C" Then reader.ReadEndElement()

      End If

   End Sub


   ''' <summary>
   ''' Writes in the order ReadXml reads; no Distribuzione_SI_C block is written here, and ReadXml
   ''' only skips it when one is present.
   ''' </summary>
   Public Sub WriteXml(writer As System.Xml.XmlWriter)
      On Error Resume Next

      writer.WriteStartElement("SistemaImpiantistico_C")

      MyBase.WriteXml(writer)

      DistribuzioneIdronica.WriteXml(writer)
      DistribuzioneAeraulica.WriteXml(writer)

      writer.WriteEndElement()

   End Sub


   Function Clone() As Object Implements ICloneable.Clone
      On Error Resume Next
      ' Hands the copy to Serializzatore.Clone with the concrete type.
      Return Serializzatore.Serializzatore.Clone(Me, GetType(cl_SistemaImpiantistico_C))

   End Function

   ''' <summary>
   ''' Codice "SIC1" and Nome "Main" give "SIC1-Main".
   ''' </summary>
   Overrides Function ToString() As String
      Return String.Format("{0}-{1}", Codice, Nome)
   End Function

End Class

<Serializable()>
<XmlRoot("SICs")>
Public Class cl_Collezione_SistemaImpiantistico_C
   Inherits List(Of cl_SistemaImpiantistico_C)
   Implements ICloneable

   Public Sub New()
      MyBase.New()
   End Sub

   Public Overloads Sub Add(item As cl_SistemaImpiantistico_C)
      MyBase.Add(item)
   End Sub


   Default Shadows Property Item(ByVal index As Integer) As cl_SistemaImpiantistico_C
      Get
         Return MyBase.Item(index)
      End Get
      Set(ByVal value As cl_SistemaImpiantistico_C)
         MyBase.Item(index) = value
      End Set
   End Property

   Overloads Function Remove(item As cl_SistemaImpiantistico_C) As Boolean
      Return MyBase.Remove(item)
   End Function

   ''' <summary>
   ''' Linear scan that returns the first system with a matching GUID, or Nothing when there is
   ''' none.
   ''' </summary>
   Function Find(GUID As String) As cl_SistemaImpiantistico_C
      For i = 0 To Count - 1
         If Item(i).GUID = GUID Then Return Item(i)
      Next
      Return Nothing
   End Function

   ''' <summary>
   ''' Resolves the index to an item and removes it by reference. An out-of-range index raises an
   ''' error in Item, which On Error Resume Next swallows, so the call then does nothing.
   ''' </summary>
   Overloads Sub Remove(indice As Integer)
      On Error Resume Next
      Remove(Item(indice))
   End Sub


   ''' <summary>
   ''' Deferred query: it runs on each enumeration and reflects later changes to the list.
   ''' </summary>
   ReadOnly Property PerTipologia(tipo As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico) As IEnumerable(Of cl_SistemaImpiantistico_C)
      Get
         Return From m In Me Where m.Tipologia = tipo
      End Get
   End Property

   ''' <summary>
   ''' Stops at the first hydronic system; an empty collection gives False.
   ''' </summary>
   ReadOnly Property Ho_SI_Idronici As Boolean
      Get
         For Each n In Me
            If n.IsIdronico Then Return True
         Next
         Return False
      End Get
   End Property

   ReadOnly Property Ho_SI_Diretti As Boolean
      Get
         For Each n In Me
            If n.IsDiretto Then Return True
         Next
         Return False
      End Get
   End Property


   ''' <summary>
   ''' Builds a new collection from each element's own Clone, so the copy does not share system
   ''' objects with the original.
   ''' </summary>
   Function Clone() As Object Implements ICloneable.Clone
      On Error Resume Next

      Dim _clone As New cl_Collezione_SistemaImpiantistico_C

      For Each c As cl_SistemaImpiantistico_C In Me
         _clone.Add(c.Clone)
      Next

      Return _clone
   End Function
End Class


<Serializable()>
Public Class cl_SistemaImpiantistico_C_OUTPUT_Durata
   Implements System.Xml.Serialization.IXmlSerializable
   Implements System.ICloneable

   ''' <summary>
   ''' Twelve entries, indexed 0 to 11.
   ''' </summary>
   Public Durata_RAFFRESCAMENTO(11) As Double

   Sub New()

   End Sub

   Public Sub Azzero()
      On Error Resume Next
      ' Zeroes all twelve entries.
      Array.Clear(Durata_RAFFRESCAMENTO, 0, 12)
   End Sub

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

      Return Nothing

   End Function

   ''' <summary>
   ''' Fills positions 0 to 11 in order from repeated Durata_RAFFRESCAMENTO elements. When fewer
   ''' than twelve are present, the remaining positions keep their previous values.
   ''' </summary>
   Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

      If reader.Name = "cl_SistemaImpiantistico_C_OUTPUT_Durata" Then
         reader.ReadStartElement("cl_SistemaImpiantistico_C_OUTPUT_Durata")

         For n = 0 To 11
            If reader.Name = "Durata_RAFFRESCAMENTO" Then Durata_RAFFRESCAMENTO(n) = Val(reader.ReadElementString("Durata_RAFFRESCAMENTO"))
         Next

         reader.ReadEndElement()

      End If

   End Sub

   Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next

      writer.WriteStartElement("cl_SistemaImpiantistico_C_OUTPUT_Durata")

      ' All twelve values are written, zeros included, unlike Fi_des, which is omitted at zero.
      For n = 0 To 11
         writer.WriteElementString("Durata_RAFFRESCAMENTO", Str(Durata_RAFFRESCAMENTO(n)))
      Next

      writer.WriteEndElement()

   End Sub


   Function Clone() As Object Implements ICloneable.Clone
      On Error Resume Next
      Dim nObj As cl_SistemaImpiantistico_C_OUTPUT_Durata = CType(MemberwiseClone(), cl_SistemaImpiantistico_C_OUTPUT_Durata)
      ' MemberwiseClone would share the array, so it is cloned separately to keep the copy's
      ' monthly values independent.
      If Durata_RAFFRESCAMENTO IsNot Nothing Then nObj.Durata_RAFFRESCAMENTO = CType(Durata_RAFFRESCAMENTO.Clone(), Double())
      Return nObj

   End Function

End Class
