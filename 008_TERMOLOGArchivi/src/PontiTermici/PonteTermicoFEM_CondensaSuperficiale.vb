' Holds the input and the results of a surface condensation check for a thermal bridge. The input
' is a humidity class, a calculation type, vapour production, room volume and twelve monthly
' climate records. The results are temperature factors, a critical transmittance, extreme surface
' temperatures and the points where they occur. The constructor fills every month with default
' conditions, and Tmin and Tmedia summarise the monthly external temperatures. ReadXml and
' WriteXml store everything as one VerificaCondensaSuperficiale element: scalar values as
' attributes, then twelve month elements, then three point elements in a fixed order. Clone makes
' a deep copy through binary serialization.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Namespace PontiTermici

	<Serializable()> Public Class PonteTermicoFEM_CondensaSuperficiale
		Implements IXmlSerializable, System.ICloneable

		''' <summary>
		''' Saved to XML as the integer value of the member, so the order of these members decides
		''' how stored files are read back.
		''' </summary>
		Public Enum E_CLASSE_UMIDITA
			<ComponentModel.Description("Magazzini")> Magazzini
			<ComponentModel.Description("Uffici, negozi")> Uffici_negozi
			<ComponentModel.Description("Alloggi con basso indice di affollamento")> Alloggi_con_basso_indice_di_affollamento
			<ComponentModel.Description("Alloggi con alto indice di affollamento")> Alloggi_con_alto_indice_di_affollamento
			<ComponentModel.Description("Edifici speciale (piscine, lavanderie)")> Edifici_speciali_piscine_lavanderie
		End Enum
		''' <summary>
		''' Also saved as its integer position in attribute t, so reordering these members changes
		''' the meaning of saved data.
		''' </summary>
		Public Enum E_TIPO_CALCOLO
			<ComponentModel.Description("Classi di concentrazione")> Classi_di_concentrazione
			<ComponentModel.Description("Umidita relativa interna costante")> Umidita_relativa_interna_costante
			<ComponentModel.Description("Ricambio aria costante e produzione di vapore nota")> Ricambio_aria_costante_e_produzione_di_vapore_nota
			<ComponentModel.Description("Ricambio aria variabile e produzione di vapore nota")> Ricambio_aria_variabile_e_produzione_di_vapore_nota
		End Enum

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Classe di umidità interna dell'edificio")> <ComponentModel.DisplayName("Classe umidità")> <ComponentModel.Category("Condizioni al contorno")> Public Property ClasseUmidità As E_CLASSE_UMIDITA

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Tipologia di calcolo della produzione di vapore all'interno del locale")> <ComponentModel.DisplayName("Tipo calcolo")> <ComponentModel.Category("Condizioni al contorno")> Public Property TipoDiCalcolo As E_TIPO_CALCOLO

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Produzione di vapore interna kg/h")> <ComponentModel.DisplayName("G [kg/h]")> <ComponentModel.Category("Condizioni al contorno")> Public Property G As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Volume interno del locale")> <ComponentModel.DisplayName("V [m³]")> <ComponentModel.Category("Condizioni al contorno")> Public Property V As Double

		''' <summary>
		''' Always sized to twelve entries by the constructor, and every loop in this class runs
		''' over indexes 0 to 11, with index 0 holding month 1.
		''' </summary>
		<ComponentModel.Browsable(True)> <ComponentModel.Description("Dati climatici per mese")> <ComponentModel.DisplayName("Dati climatici")> <ComponentModel.Category("Condizioni al contorno")> Public Property DatiClimatici As PonteTermicoFEM_DatiMese()

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Fattore di temperatura massimo")> <ComponentModel.DisplayName("frsi,max")> <ComponentModel.Category("Verifica")> Public Property frsiMax As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Mese critico con fattore di temperatura massimo")> <ComponentModel.DisplayName("Mese critico")> <ComponentModel.Category("Verifica")> Public Property meseCritico As String

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Fattore di temperatura calcolato")> <ComponentModel.DisplayName("frsi")> <ComponentModel.Category("Verifica")> Public Property frsi As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Trasmittanza critica del componente")> <ComponentModel.DisplayName("Ucritica [W/(m²/K)]")> <ComponentModel.Category("Verifica")> Public Property Ucritica As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Temperatura minima superficiale all'interno del locale")> <ComponentModel.DisplayName("Tsi [°C]")> <ComponentModel.Category("Verifica")> Public Property Tsi As Double


		''' <summary>
		''' The three point properties are written and read in the order PTe, PTi, PTsi; the XML
		''' only tells them apart by position.
		''' </summary>
		<ComponentModel.Browsable(True)> <ComponentModel.Description("Posizione della temperatura minima superficiale all'interno del locale")> <ComponentModel.DisplayName("P,Tsi [°C]")> <ComponentModel.Category("Verifica")> Public Property PTsi As PonteTermicoFEM_Punto

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Temperatura minima superficiale all'esterno")> <ComponentModel.DisplayName("Te [°C]")> <ComponentModel.Category("Verifica")> Public Property Te As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Posizione temperatura minima superficiale all'esterno")> <ComponentModel.DisplayName("P,Te [°C]")> <ComponentModel.Category("Verifica")> Public Property PTe As PonteTermicoFEM_Punto

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Temperatura massima superficiale all'interno")> <ComponentModel.DisplayName("Ti [°C]")> <ComponentModel.Category("Verifica")> Public Property Ti As Double


		<ComponentModel.Browsable(True)> <ComponentModel.Description("Temperatura interna")> <ComponentModel.DisplayName("Ti [°C]")> <ComponentModel.Category("Verifica")> Public Property Tint As Double


		<ComponentModel.Browsable(True)> <ComponentModel.Description("Temperatura frsi,max")> <ComponentModel.DisplayName("Tfrsi,max [°C]")> <ComponentModel.Category("Verifica")> Public Property Tfrsimax As Double

		<ComponentModel.Browsable(True)> <ComponentModel.Description("Posizione temperatura massima superficiale all'interno")> <ComponentModel.DisplayName("P,Ti [°C]")> <ComponentModel.Category("Verifica")> Public Property PTi As PonteTermicoFEM_Punto


		'variabile di appoggio per tabelle di calcolo
		<ComponentModel.Browsable(False)> <ComponentModel.Description("Tabelle di calcolo")> <ComponentModel.DisplayName("Tabelle di calcolo")> <ComponentModel.Category("Verifica")> Public Property Valori As Object
		''' <summary>
		''' Valori and ValoriZNR are never written by WriteXml, so they are kept by Clone but lost
		''' after an XML save and load.
		''' </summary>
		<ComponentModel.Browsable(False)> <ComponentModel.Description("Tabelle di calcolo")> <ComponentModel.DisplayName("Tabelle di calcolo")> <ComponentModel.Category("Verifica")> Public Property ValoriZNR As Object
		<ComponentModel.Browsable(False)> <ComponentModel.Description("Tabelle di calcolo")> <ComponentModel.DisplayName("Tabelle di calcolo")> <ComponentModel.Category("Verifica")> Public Property Verificata As Boolean
		''' <summary>
		''' Defaults to True both here and when a stored file lacks attribute t4.
		''' </summary>
		<ComponentModel.Browsable(False)> <ComponentModel.Description("Calcolo")> <ComponentModel.DisplayName("Doppio calcolo")> <ComponentModel.Category("Verifica")> Public Property ApplicaRsiDiversa As Boolean

		Public Sub New()
			ClasseUmidità = E_CLASSE_UMIDITA.Alloggi_con_basso_indice_di_affollamento
			TipoDiCalcolo = E_TIPO_CALCOLO.Classi_di_concentrazione
			G = 0
			V = 0
			frsiMax = 0
			frsi = 0
			meseCritico = ""
			Ucritica = 0
			Tsi = 0
			' Twelve months with Fie 70, Fii 65, Ti 20, Te -5 and n 0.5; with these defaults Tmin
			' and Tmedia both return -5.
			ReDim DatiClimatici(11)
			For i As Integer = 0 To 11
				DatiClimatici(i) = New PonteTermicoFEM_DatiMese
				' NomeMese takes a month number starting at 1, hence i + 1.
				DatiClimatici(i).Mese = Glaser.CondizioniAlContorno.NomeMese(i + 1)
				DatiClimatici(i).Fie = 70
				DatiClimatici(i).Fii = 65
				DatiClimatici(i).Ti = 20
				DatiClimatici(i).Te = -5
				DatiClimatici(i).n = 0.5

			Next
			Tint = 20
			Verificata = False
			PTi = New PonteTermicoFEM_Punto
			PTsi = New PonteTermicoFEM_Punto
			PTe = New PonteTermicoFEM_Punto
			ApplicaRsiDiversa = True
		End Sub

		''' <summary>
		''' Starts from Double.MaxValue so that the first month always replaces it. For example,
		''' monthly Te values of -5, 2 and 10 give -5.
		''' </summary>
		Function Tmin() As Double
			On Error Resume Next
			Tmin = Double.MaxValue
			For i As Integer = 0 To 11
				Tmin = Math.Min(Tmin, DatiClimatici(i).Te)
			Next
		End Function

		''' <summary>
		''' Sums the twelve Te values and always divides by 12. For example, six months at 0 and six
		''' at 12 give 6.
		''' </summary>
		Function Tmedia() As Double
			On Error Resume Next

			For i As Integer = 0 To 11
				Tmedia += DatiClimatici(i).Te

			Next
			Tmedia = Tmedia / 12
		End Function

		Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
			On Error Resume Next
			' Nothing is read unless the reader sits on this element, and the properties then keep
			' their current values.
			If reader.Name = "VerificaCondensaSuperficiale" Then

				'proprietà
				TipoDiCalcolo = CInt(Val(reader.GetAttribute("t")))
				' Enum values come back through Val and CInt from the integers written by
				' WriteXml.
				ClasseUmidità = CInt(Val(reader.GetAttribute("c")))
				V = Val(reader.GetAttribute("V"))
				G = Val(reader.GetAttribute("G"))
				frsiMax = Val(reader.GetAttribute("fmax"))
				frsi = Val(reader.GetAttribute("f"))
				Ucritica = Val(reader.GetAttribute("u"))
				Tsi = Val(reader.GetAttribute("tsi"))
				Te = Val(reader.GetAttribute("te"))
				Ti = Val(reader.GetAttribute("ti"))
				meseCritico = reader.GetAttribute("m")

				' Attributes ve, t2, t3 and t4 may be absent from stored data. MoveToAttribute
				' tests whether each one is present, and a missing one gets its default: False,
				' 20, 0 or True.
				If reader.MoveToAttribute("ve") Then
					' The text written from a Boolean is converted back to Boolean implicitly.
					Verificata = reader.GetAttribute("ve")
				Else
					Verificata = False
				End If

				If reader.MoveToAttribute("t2") Then
					Tint = Val(reader.GetAttribute("t2"))
				Else
					Tint = 20
				End If

				If reader.MoveToAttribute("t3") Then
					Tfrsimax = Val(reader.GetAttribute("t3"))
				Else
					Tfrsimax = 0
				End If
				If reader.MoveToAttribute("t4") Then
					ApplicaRsiDiversa = reader.GetAttribute("t4")
				Else
					ApplicaRsiDiversa = True
				End If


				' ReadStartElement first returns from the attribute that MoveToAttribute selected
				' to the owning element, then steps inside it. The twelve month children must
				' follow directly.
				reader.ReadStartElement("VerificaCondensaSuperficiale")
				For i As Integer = 0 To 11
					' Each month is replaced by a fresh instance before it reads its own element.
					DatiClimatici(i) = New PonteTermicoFEM_DatiMese
					DatiClimatici(i).ReadXml(reader)
				Next

				'serializzazione delle dimensioni adattate
				PTe = New PonteTermicoFEM_Punto
				PTi = New PonteTermicoFEM_Punto
				PTsi = New PonteTermicoFEM_Punto

				' A point is read only while the current node is named P. Points that are absent
				' keep the fresh defaults created above.
				If reader.Name = "P" Then PTe.ReadXml(reader)
				If reader.Name = "P" Then PTi.ReadXml(reader)
				If reader.Name = "P" Then PTsi.ReadXml(reader)

				' Closes VerificaCondensaSuperficiale, so the reader ends past this element.
				reader.ReadEndElement()

			End If
		End Sub
		Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
			' With this in force, a failing write is skipped and the remaining attributes and
			' children are still written.
			On Error Resume Next
			writer.WriteStartElement("VerificaCondensaSuperficiale")

			'proprietà
			writer.WriteAttributeString("t", CInt(TipoDiCalcolo))
			' Enums are written as integers, matching the CInt conversion in ReadXml.
			writer.WriteAttributeString("c", CInt(ClasseUmidità))
			' Trim removes the leading space that Str puts before non-negative numbers. Attributes
			' t2 and t3 keep that space, which Val ignores on reading.
			writer.WriteAttributeString("V", Str(V).Trim)
			writer.WriteAttributeString("G", Str(G).Trim)
			writer.WriteAttributeString("fmax", Str(frsiMax).Trim)
			writer.WriteAttributeString("f", Str(frsi).Trim)
			writer.WriteAttributeString("u", Str(Ucritica).Trim)
			writer.WriteAttributeString("tsi", Str(Tsi).Trim)
			writer.WriteAttributeString("te", Str(Te).Trim)
			writer.WriteAttributeString("ti", Str(Ti).Trim)
			writer.WriteAttributeString("m", meseCritico)
			' Booleans become the text True or False through implicit conversion, and ReadXml
			' converts this text back.
			writer.WriteAttributeString("ve", Verificata)
			writer.WriteAttributeString("t2", Str(Tint))
			writer.WriteAttributeString("t3", Str(Tfrsimax))
			writer.WriteAttributeString("t4", ApplicaRsiDiversa)

			'vettore dati climatici mensili
			For i As Integer = 0 To 11
				' Exactly twelve month elements are written, the count that ReadXml expects.
				DatiClimatici(i).WriteXml(writer)
			Next

			'serializzazione delle dimensioni adattate
			PTe.WriteXml(writer)
			' The order PTe, PTi, PTsi must match the three positional reads in ReadXml.
			PTi.WriteXml(writer)
			PTsi.WriteXml(writer)

			writer.WriteEndElement()
		End Sub

		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

		''' <summary>
		''' Binary serialization copies every field, including Valori and ValoriZNR, so whatever
		''' those hold must itself be serializable for the copy to succeed.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Dim ms As New System.IO.MemoryStream

			Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
			ser.Serialize(ms, Me)
			ms.Seek(0, IO.SeekOrigin.Begin)
			Dim fasc As PonteTermicoFEM_CondensaSuperficiale = ser.Deserialize(ms)
			ms.Close()
			Return fasc
		End Function
	End Class

End Namespace
