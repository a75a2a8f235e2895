' A list of VettoreEnergetico items that also carries sixteen totals: a cost, a consumption, a
' specific cost and a Qve value for each of four groups. The field names tag these groups H, W, C
' and V, and the property names tag them cli, acs, cle and ve. WriteXml writes the items and then
' the totals, and ReadXml reads them back in that same fixed order, so the two methods must change
' together. Clone makes a deep copy through a binary round trip, and CreaDefault fills the list
' with one item per listed fuel type.
Imports System.Xml.Serialization
Imports System.Security.Permissions

Namespace Contabilizzazione
	<Serializable()>
	Public Class VettoriEnergetici
		Inherits List(Of TERMOLOG.Archivi.Contabilizzazione.VettoreEnergetico)
		Implements System.Xml.Serialization.IXmlSerializable
		Implements System.ICloneable

#Region "Variabili private"

		''' <summary>
		''' XML element names follow these field names, while the public properties use other names:
		''' pCostoH is Se_cli and pCostoSpecificoH is c_cli, and likewise for W/acs, C/cle and V/ve.
		''' </summary>
		Private pCostoH As Double
		Private pConsumoH As Double
		Private pCostoW As Double
		Private pConsumoW As Double
		Private pCostoC As Double
		Private pConsumoC As Double
		Private pCostoV As Double
		Private pConsumoV As Double

		Private pCostoSpecificoH As Double
		Private pCostoSpecificoW As Double
		Private pCostoSpecificoC As Double
		Private pCostoSpecificoV As Double

		Private pQve_cli As Double
		Private pQve_acs As Double
		Private pQve_cle As Double
		Private pQve_v As Double


#End Region

#Region "Proprietà"

		Public Property c_cli() As Double
			Get
				Return pCostoSpecificoH
			End Get
			Set(ByVal value As Double)
				pCostoSpecificoH = value
			End Set
		End Property
		Public Property c_acs() As Double
			Get
				Return pCostoSpecificoW
			End Get
			Set(ByVal value As Double)
				pCostoSpecificoW = value
			End Set
		End Property
		Public Property c_cle() As Double
			Get
				Return pCostoSpecificoC
			End Get
			Set(ByVal value As Double)
				pCostoSpecificoC = value
			End Set
		End Property
		Public Property c_ve() As Double
			Get
				Return pCostoSpecificoV
			End Get
			Set(ByVal value As Double)
				pCostoSpecificoV = value
			End Set
		End Property


		Public Property ConsumoH() As Double
			Get
				Return pConsumoH
			End Get
			Set(ByVal value As Double)
				pConsumoH = value
			End Set
		End Property
		Public Property Se_cli() As Double
			Get
				Return pCostoH
			End Get
			Set(ByVal value As Double)
				pCostoH = value
			End Set
		End Property

		Public Property ConsumoW() As Double
			Get
				Return pConsumoW
			End Get
			Set(ByVal value As Double)
				pConsumoW = value
			End Set
		End Property

		Public Property Se_acs() As Double
			Get
				Return pCostoW
			End Get
			Set(ByVal value As Double)
				pCostoW = value
			End Set
		End Property
		Public Property ConsumoC() As Double
			Get
				Return pConsumoC
			End Get
			Set(ByVal value As Double)
				pConsumoC = value
			End Set
		End Property
		Public Property Se_cle() As Double
			Get
				Return pCostoC
			End Get
			Set(ByVal value As Double)
				pCostoC = value
			End Set
		End Property
		Public Property ConsumoV() As Double
			Get
				Return pConsumoV
			End Get
			Set(ByVal value As Double)
				pConsumoV = value
			End Set
		End Property
		Public Property Se_ve() As Double
			Get
				Return pCostoV
			End Get
			Set(ByVal value As Double)
				pCostoV = value
			End Set
		End Property

		Public Property Qve_v() As Double
			Get
				Return pQve_v
			End Get
			Set(ByVal value As Double)
				pQve_v = value
			End Set
		End Property

		Public Property Qve_cle() As Double
			Get
				Return pQve_cle
			End Get
			Set(ByVal value As Double)
				pQve_cle = value
			End Set
		End Property

		Public Property Qve_acs() As Double
			Get
				Return pQve_acs
			End Get
			Set(ByVal value As Double)
				pQve_acs = value
			End Set
		End Property

		Public Property Qve_cli() As Double
			Get
				Return pQve_cli
			End Get
			Set(ByVal value As Double)
				pQve_cli = value
			End Set
		End Property


#End Region

		''' <summary>
		''' The Add, Item and Remove overloads only forward to List(Of VettoreEnergetico) and add no
		''' checks, so duplicates are accepted.
		''' </summary>
		Overloads Sub Add(ByVal item As VettoreEnergetico)
			MyBase.Add(item)
		End Sub
		Default Public Overloads Property Item(ByVal index As Integer) As VettoreEnergetico
			Get
				Return MyBase.Item(index)
			End Get
			Set(ByVal value As VettoreEnergetico)
				MyBase.Item(index) = value
			End Set
		End Property
		Overloads Function Remove(ByVal item As VettoreEnergetico) As Boolean
			Remove = MyBase.Remove(item)
		End Function
		''' <summary>
		''' Linear scan comparing GUID strings; it returns the first match, or Nothing when no item
		''' matches or the list is empty.
		''' </summary>
		Public Function Find(ByVal GUID As String) As VettoreEnergetico
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).GUID = GUID Then Return Me.Item(i)
			Next
			Return Nothing
		End Function

		''' <summary>
		''' An index out of range makes Me(indice) throw, and On Error Resume Next skips the
		''' statement, so nothing is removed and no error reaches the caller.
		''' </summary>
		Public Overloads Sub Remove(ByVal indice As Integer)
			On Error Resume Next
			Me.Remove(Me(indice))
		End Sub

		''' <summary>
		''' When no item has this GUID, Find gives Nothing and the base Remove has nothing to
		''' remove, so the call does nothing.
		''' </summary>
		Overloads Sub Remove(ByVal GUID As String)
			On Error Resume Next
			Me.Remove(Me.Find(GUID))
		End Sub


		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			GetSchema = Nothing
		End Function

		''' <summary>
		''' Acts only when the reader is on a VettoriEnergetici element and otherwise leaves the
		''' reader untouched; items read here are appended to any already in the list.
		''' </summary>
		Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			On Error Resume Next
			If reader.Name = "VettoriEnergetici" Then
				reader.ReadStartElement("VettoriEnergetici")
				' Each VettoreEnergetico.ReadXml call must move the reader past its own element,
				' or this loop never ends; it stops at the first sibling with another name, which
				' has to be CostoH.
				While reader.Name = "VettoreEnergetico"
					Dim VENEW As New VettoreEnergetico
					VENEW.ReadXml(reader)
					Me.Add(VENEW)
				End While
				' ReadElementString checks the element name, so the totals must come in exactly
				' WriteXml's order; on a mismatch On Error Resume Next skips the assignment and
				' the field keeps its previous value. Val always reads a dot as the decimal
				' separator, so " 12.5" gives 12.5, and non-numeric text gives 0.
				pCostoH = Val(reader.ReadElementString("CostoH"))
				pConsumoH = Val(reader.ReadElementString("ConsumoH"))

				pCostoW = Val(reader.ReadElementString("CostoW"))
				pConsumoW = Val(reader.ReadElementString("ConsumoW"))

				pCostoC = Val(reader.ReadElementString("CostoC"))
				pConsumoC = Val(reader.ReadElementString("ConsumoC"))

				pCostoV = Val(reader.ReadElementString("CostoV"))
				pConsumoV = Val(reader.ReadElementString("ConsumoV"))

				pCostoSpecificoH = Val(reader.ReadElementString("CostoSpecificoH"))
				pCostoSpecificoW = Val(reader.ReadElementString("CostoSpecificoW"))
				pCostoSpecificoC = Val(reader.ReadElementString("CostoSpecificoC"))
				pCostoSpecificoV = Val(reader.ReadElementString("CostoSpecificoV"))

				pQve_cli = Val(reader.ReadElementString("Qve_cli"))
				pQve_acs = Val(reader.ReadElementString("Qve_acs"))
				pQve_cle = Val(reader.ReadElementString("Qve_cle"))

				pQve_v = Val(reader.ReadElementString("Qve_v"))


				If reader.Name = "VettoriEnergetici" Then reader.ReadEndElement()
			End If
		End Sub

		Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			On Error Resume Next

			writer.WriteStartElement("VettoriEnergetici")
			For i As Integer = 0 To Me.Count - 1
				Me.Item(i).WriteXml(writer)
			Next
			' Str writes a dot decimal separator and a leading space for non-negative values, so
			' 3.5 becomes " 3.5", which Val reads back whatever the machine's culture.
			writer.WriteElementString("CostoH", Str(pCostoH))
			writer.WriteElementString("ConsumoH", Str(pConsumoH))

			writer.WriteElementString("CostoW", Str(pCostoW))
			writer.WriteElementString("ConsumoW", Str(pConsumoW))

			writer.WriteElementString("CostoC", Str(pCostoC))
			writer.WriteElementString("ConsumoC", Str(pConsumoC))

			writer.WriteElementString("CostoV", Str(pCostoV))
			writer.WriteElementString("ConsumoV", Str(pConsumoV))

			writer.WriteElementString("CostoSpecificoH", Str(pCostoSpecificoH))
			writer.WriteElementString("CostoSpecificoW", Str(pCostoSpecificoW))
			writer.WriteElementString("CostoSpecificoC", Str(pCostoSpecificoC))
			writer.WriteElementString("CostoSpecificoV", Str(pCostoSpecificoV))

			writer.WriteElementString("Qve_cli", Str(pQve_cli))
			writer.WriteElementString("Qve_acs", Str(pQve_acs))
			writer.WriteElementString("Qve_cle", Str(pQve_cle))

			writer.WriteElementString("Qve_v", Str(pQve_v))

			writer.WriteEndElement()
		End Sub




		''' <summary>
		''' Deep copy made by serializing the whole object graph to memory and deserializing it,
		''' which needs this class and every VettoreEnergetico it holds to stay serializable.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone

			Dim mstream As New System.IO.MemoryStream
			Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
			binaryFormatter.Serialize(mstream, Me)

			' Rewind first, because Deserialize reads from the current position, which is the end
			' after writing.
			mstream.Seek(0, System.IO.SeekOrigin.Begin)
#Disable Warning BC42016 ' Conversione implicita da "Object" a "VettoriEnergetici".
			Dim CPY As VettoriEnergetici = binaryFormatter.Deserialize(mstream)
#Enable Warning BC42016 ' Conversione implicita da "Object" a "VettoriEnergetici".
			mstream.Close()

			Return CPY
		End Function

		''' <summary>
		''' Appends thirteen carriers in this fixed order to whatever the list already holds, so
		''' calling it on a filled list duplicates each type.
		''' </summary>
		Public Sub CreaDefault()
			Dim V As VettoreEnergetico
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.GASOLIO)
			Me.Add(V)

			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.OLIO)
			Me.Add(V)

			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.GASNATURALE)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.GPL_100_BUTANO)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.GPL_30_70)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.GPL_100_PROPANO)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.CARBONE)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.COKE)
			Me.Add(V)
			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.LEGNA)
			Me.Add(V)


			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.PELLET)
			Me.Add(V)

			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.CIPPATO)
			Me.Add(V)

			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.ENERGIAELETTRICA)
			Me.Add(V)

			V = New VettoreEnergetico(VettoreEnergetico.E_TIPO.TELERISCALDAMENTO)
			Me.Add(V)


		End Sub

	End Class 'VettoriEnergetici

End Namespace
