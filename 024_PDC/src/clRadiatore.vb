' Describes a heating radiator and estimates its heat output, and saves and loads it as a single
' "rad" XML element with short attribute names. Calcola treats L, H and P as a box: it takes the
' box's surface and volume, adds a per-type volume coefficient chosen from tipo, and rescales the
' result from a 60 degree difference to deltaT. It then multiplies by the correction factors from
' GetCoefficienti, which come from Attacchi, Vernice and Protezione. The ITA functions turn those
' same integer codes into Italian labels for display. resa55 and C are not written to XML, so
' Calcola must run again after loading to get them back.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel


''' <summary>
''' Radiatore
''' </summary>
<Serializable()> _
Public Class clRadiatore : Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Metodo di calcolo UNI 10200 o standard
    ''' </summary>
    Public Enum EMETODO As Integer
        <Description("Standard")> standard
        <Description("UNI 10200")> uni10200
    End Enum

    ''' <summary>
    ''' Tipologia radiatore in funzione della UNI 10200 del 2018
    ''' </summary>
    Public Enum E_TIPO_CORPO_SCALDANTE_10200_2018
        ''' <summary>
        ''' Members take the implicit values 0 to 14 in the same order as the tipoITA strings and
        ''' the Calcola coefficient table, which is why tipo can hold them as a plain Integer.
        ''' </summary>
        <Description("Ghisa, colonne piccole, mozzo 50 mm")> GHISA_COLPICCOLE_50
        <Description("Ghisa, colonne piccole, mozzo 55 mm")> GHISA_COLPICCOLE_55
        <Description("Ghisa, colonne piccole, mozzo 60 mm")> GHISA_COLPICCOLE_60
        <Description("Ghisa, colonne grandi, mozzo 55 mm")> GHISA_COLGRANDI_55
        <Description("Ghisa, colonne grandi, mozzo 60 mm")> GHISA_COLGRANDI_60
        <Description("Ghisa o acciaio, colonne unite da diaframma")> GHISA_O_ACCIAIO
        <Description("Piastre di ghisa, colonne lisce")> PIASTRE_GHISA_LISCE
        <Description("Piastre di ghisa, colonne alettate")> PIASTRE_GHISA_ALETTATE
        <Description("Alluminio, molto alettato")> ALLUMINIO_MOLTO_ALETTATO
        <Description("Alluminio, mediamente alettato")> ALLUMINIO_MEDIAMENTE_ALETTATO
        <Description("Alluminio, poco alettato")> ALLUMINIO_POCO_ALETTATO
        <Description("Acciaio, piastra senza alettatura")> ACCIAIO_SENZA_ALETTE
        <Description("Acciaio, con alettatura posteriore")> ACCIAIO_CON_ALETTE_POSTERIORI
        <Description("Acciaio, con alettatura tra i ranghi")> ACCIAIO_CON_ALETTE_FRA_RANGHI
        <Description("Tubo nudo, tubi verticali od orizzontali")> TUBO_NUDO
    End Enum

    ''' <summary>Nome del corpo  scaldante</summary>
    Public Property nome As String = "radiatore"
    ''' <summary>Materiale dell'apparecchio scaldante</summary>
    Public Property materiale As String = "Alluminio"
    ''' <summary>Metodo di calcolo della resa in potenza del corpo scaldante</summary>
    Public Property metodo As Integer
    ''' <summary>Lunghezza in m del corpo scaldante</summary>
    Public Property L As Single
    ''' <summary>Altezza in m del corpo scaldante</summary>
    Public Property H As Single
    ''' <summary>Profondità in m del corpo scaldante</summary>
    Public Property P As Single
    ''' <summary>Numero degli attacchi del corpo scaldante</summary>
    Public Property Attacchi As Integer
    ''' <summary>Tipo di protezione del corpo scaldante</summary>
    Public Property Protezione As Integer
    ''' <summary>Tipo di vernice utilizzata sul corpo scaldante</summary>
    Public Property Vernice As Integer
    ''' <summary>Numero degli elementi contenuti nel corpo scaldante</summary>
    Public Property Nel As Decimal = Decimal.One
    ''' <summary>Tipologia di corpo scaldante in funzione della norma UNI 10200 del 2018</summary>
    Public Property tipo As Integer
    ''' <summary>Esponente caratteristico della formula per il calcolo della resa termica</summary>
    Public Property esponente As Single = 1.3
    ''' <summary>Temperatura media della resistenza elettrica del corpo scaldante</summary>
    Public Property T As Single = 80.0
    ''' <summary>Differenza di temperatura a cui è eseguita la prova e al quale ci si vuole riferire</summary>
    Public Property deltaT As Single = 55.0
    ''' <summary>Resa termica con delta t=60 °C</summary>
    Public Property resa60 As Single
    ''' <summary>Resa termica con delta t pari al valore impostato da riferimento calcolata a partire dalla resa a delta t=60 °C</summary>
    Public Property resa55 As Single
    ''' <summary>Identificativo ID del corpo  scaldante nel database</summary>
    Public Property iddb As Integer
    ''' <summary>diametro del corpo scaldante</summary>
    Public Property diametro As String = "12 mm"
    ''' <summary>
    ''' Lunghezza del tubo utilizzato per la costruzione del corpo scaldante (Espresso in metri)
    ''' </summary>
    Public Property Ltubo As Single = 0.0
    ''' <summary>
    ''' Volume coefficient chosen from tipo by Calcola; it is neither written nor read as XML, and a
    ''' tipo outside 0 to 14 leaves its previous value in place.
    ''' </summary>
    Public Property C As Single
    ''' <summary>
    ''' Guid generato che serve a conservare un relazione padre figlio tra radiatori inseriti inizialmente come corpo scaldante 
    ''' e modificati in seguito in proprietà dell'oggetto impianto
    ''' </summary>
    Public Property guidgen As String = ""

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor; the property initializers supply the
    ''' defaults.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone

        ' A shallow copy is enough because every field is a value type or an immutable string, so
        ' changing the copy does not change the original.
        Dim variable As clRadiatore = DirectCast(Me.MemberwiseClone(), clRadiatore)
        Return variable

    End Function


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        ' A failing conversion skips only that one assignment, so the field keeps its default or
        ' earlier value and reading goes on with the next attribute.
        On Error Resume Next

        ' With the reader still at document start the name is empty, so MoveToContent moves it
        ' onto the first element.
        If reader.Name = "" Then
            reader.MoveToContent()
        End If

        ' Any other element is left unread, with the reader not advanced.
        If reader.Name = "rad" Then
            Me.nome = reader.GetAttribute("nome")
            Me.diametro = reader.GetAttribute("d")
            ' A stored diameter of "10" is loaded as "12 mm".
            If Me.diametro = "10" Then Me.diametro = "12 mm"
            Me.tipo = reader.GetAttribute("t")
            Me.materiale = reader.GetAttribute("m")
            Me.metodo = reader.GetAttribute("me")
            ' Val reads the leading number with a period as the decimal separator whatever the
            ' culture, which matches the Str output of WriteXml; text with no leading number gives
            ' 0.
            Me.L = Val(reader.GetAttribute("l"))
            Me.H = Val(reader.GetAttribute("h"))
            Me.P = Val(reader.GetAttribute("p"))
            Me.Nel = Val(reader.GetAttribute("nel"))
            Me.esponente = Val(reader.GetAttribute("e"))
            Me.T = Val(reader.GetAttribute("te"))
            Me.deltaT = Val(reader.GetAttribute("del"))
            Me.resa60 = Val(reader.GetAttribute("r"))
            Me.iddb = Val(reader.GetAttribute("i"))
            Me.Ltubo = Val(reader.GetAttribute("lt"))

            ' CInt rounds rather than truncating, and text that is not numeric raises an error
            ' that On Error Resume Next swallows, so the property keeps its earlier value.
            Me.Attacchi = CInt(reader.GetAttribute("v1"))
            Me.Protezione = CInt(reader.GetAttribute("v2"))
            Me.Vernice = CInt(reader.GetAttribute("v3"))
            Me.guidgen = reader.GetAttribute("v4")

            ' This must be read before ReadStartElement, which moves the reader past the element;
            ' a self-closing rad has no end tag to consume.
            Dim vuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("rad")

            If Not vuoto AndAlso (reader.NodeType = XmlNodeType.EndElement) Then
                reader.ReadEndElement()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes the same attributes that ReadXml reads, under the same short names; resa55 and C are
    ''' derived values and are left out.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("rad")

        writer.WriteAttributeString("nome", Me.nome)
        writer.WriteAttributeString("d", Me.diametro)
        ' tipo and metodo are converted to their decimal text implicitly.
        writer.WriteAttributeString("t", Me.tipo)
        writer.WriteAttributeString("m", Me.materiale)
        writer.WriteAttributeString("me", Me.metodo)
        ' Str always uses a period for decimals, and Trim removes the leading space that Str adds
        ' to non-negative numbers.
        writer.WriteAttributeString("l", Str(Me.L).Trim)
        writer.WriteAttributeString("h", Str(Me.H).Trim)
        writer.WriteAttributeString("p", Str(Me.P).Trim)
        writer.WriteAttributeString("nel", Str(Me.Nel).Trim)
        writer.WriteAttributeString("e", Str(Me.esponente).Trim)
        writer.WriteAttributeString("te", Str(Me.T).Trim)
        writer.WriteAttributeString("del", Str(Me.deltaT).Trim)
        ' This value keeps the leading space from Str; Val skips it when reading.
        writer.WriteAttributeString("r", Str(Me.resa60))
        writer.WriteAttributeString("i", Me.iddb.ToString)
        writer.WriteAttributeString("lt", Str(Me.Ltubo).Trim)

        writer.WriteAttributeString("v1", Me.Attacchi.ToString)
        writer.WriteAttributeString("v2", Me.Protezione.ToString)
        writer.WriteAttributeString("v3", Me.Vernice.ToString)
        writer.WriteAttributeString("v4", guidgen)


        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Codes 1 and 2 match the Vernice cases in GetCoefficienti, where only code 2 lowers the
    ''' output.
    ''' </summary>
    Public Function verniceITA() As String
        Select Case Vernice
            Case 0 : Return "-"
            Case 1 : Return "Olio"
            Case 2 : Return "Alluminio-Bronzo"
            Case Else : Return "-"
        End Select
    End Function

    Public Function attacchiITA() As String
        Select Case Attacchi
            Case 0 : Return "-"
            Case 1 : Return "Alto-Basso"
            Case 2 : Return "Basso stesso lato"
            Case 3 : Return "Basso-opposti"
            Case Else : Return "-"
        End Select
    End Function

    Public Function protezioneITA() As String
        Select Case Protezione
            Case 0 : Return "-"
            Case 1 : Return "Mensola"
            Case 2 : Return "Nicchia"
            Case 3 : Return "Carter aperto"
            Case 4 : Return "Lamiera forata"
            Case Else : Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Index order matches the E_TIPO_CORPO_SCALDANTE_10200_2018 descriptions.
    ''' </summary>
    Public Function tipoITA() As String
        Dim tipi(15) As String

        tipi(0) = "Ghisa, colonne piccole, mozzo 50 mm"
        tipi(1) = "Ghisa, colonne piccole, mozzo 55 mm"
        tipi(2) = "Ghisa, colonne piccole, mozzo 60 mm"
        tipi(3) = "Ghisa, colonne grandi, mozzo 55 mm"
        tipi(4) = "Ghisa, colonne grandi, mozzo 60 mm"
        tipi(5) = "Ghisa o acciaio, colonne unite da diaframma"
        tipi(6) = "Piastre di ghisa, colonne lisce"
        tipi(7) = "Piastre di ghisa, colonne alettate"
        tipi(8) = "Alluminio, molto alettato"
        tipi(9) = "Alluminio, mediamente alettato"
        tipi(10) = "Alluminio, poco alettato"
        tipi(11) = "Acciaio, piastra senza alettatura"
        tipi(12) = "Acciaio, con alettatura posteriore"
        tipi(13) = "Acciaio, con alettatura tra i ranghi"
        tipi(14) = "Tubo nudo, tubi verticali od orizzontali"

        ' A tipo outside 0 to 14 is shown as the bare pipe type.
        If tipo >= 0 AndAlso tipo <= 14 Then Return tipi(tipo)
        Return tipi(14)

    End Function

    ''' <summary>Metodo per il calcolo della resa del corpo scaldante</summary>
    Public Sub Calcola()

        On Error Resume Next
        Dim superficietot As Double
        Dim cubaturatot As Double
        ' Multiplying by 10 and later dividing by 1000 means each dimension is divided by 100
        ' before areas and volume are taken.
        Dim larg As Double = Me.L * 10
        Dim alt As Double = Me.H * 10
        Dim prof As Double = Me.P * 10

        ' Surface of all six faces of the box. Example: L=100, H=60, P=10 gives larg=1000,
        ' alt=600, prof=100, so (1200000+200000+120000)/1000000 = 1.52.
        superficietot = (2 * alt * larg + 2 * prof * larg + 2 * prof * alt) / 1000000
        ' Same example: 0.6 * 1 * 0.1 = 0.06.
        cubaturatot = alt / 1000 * (larg / 1000) * (prof / 1000)

        ' There is no Case Else, so a tipo outside 0 to 14 leaves C unchanged from the last run.
        Select Case tipo
            Case 0
                C = 18000
            Case 1
                C = 16900
            Case 2
                C = 15500
            Case 3
                C = 18600
            Case 4
                C = 17600
            Case 5
                C = 16900
            Case 6
                C = 20300
            Case 7
                C = 21400
            Case 8
                C = 28100
            Case 9
                C = 24800
            Case 10
                C = 21400
            Case 11
                C = 20300
            Case 12
                C = 23600
            Case 13
                C = 22500
            Case 14
                C = 7000
        End Select

        ' Surface term plus volume term. With tipo 8 (C=28100): 314*1.52 + 28100*0.06 = 477.28 +
        ' 1686 = 2163.28.
        Me.resa60 = 314 * superficietot + C * cubaturatot
        ' Rescales from a 60 degree difference to deltaT. With deltaT=60 the value is unchanged;
        ' with deltaT=55 and esponente 1.3 the divisor is about 1.12, giving about 1932.
        Me.resa55 = Me.resa60 / ((60.0 / Me.deltaT) ^ Me.esponente)


        ' Starting at zero matters: if a code has no matching case in GetCoefficienti, its factor
        ' stays 0 and resa55 becomes 0.
        Dim cAttacchi As Double = 0
        Dim cVernice As Double = 0
        Dim cProtezione As Double = 0
        Dim cAltezza As Double = 0

        Me.resa55 = Me.resa55 * GetCoefficienti(cAttacchi, cVernice, cProtezione, cAltezza)

    End Sub

    ''' <summary>
    ''' Fills each ByRef factor and returns their product, so callers get both the single factors
    ''' and the total.
    ''' </summary>
    Public Function GetCoefficienti(ByRef coeffAttacchi As Double, ByRef coeffVernice As Double, ByRef coeffProtezione As Double, ByRef coeffAltezza As Double, Optional altezza As Double = 0) As Double
        On Error Resume Next

        If Attacchi = 0 Then
            coeffAttacchi = 1
        Else
            ' Any code other than 0 or 1, including 2 and 3, gets 0.67.
            coeffAttacchi = IIf(Attacchi = 1, 1.0, 0.67)
        End If

        ' Codes outside 0 to 2 leave coeffVernice as the caller passed it.
        Select Case Vernice
            Case 0
                coeffVernice = 1.0
            Case 1
                coeffVernice = 1.0
            Case 2
                coeffVernice = 0.85
        End Select

        ' Codes outside 0 to 4 leave coeffProtezione as the caller passed it.
        Select Case Protezione
            Case 0
                coeffProtezione = 1.0
            Case 1
                coeffProtezione = 0.95
            Case 2
                coeffProtezione = 0.92
            Case 3
                coeffProtezione = 0.75
            Case 4
                coeffProtezione = 0.95

        End Select

        ' The height factor is fixed at 1.0 whatever altezza is.
        coeffAltezza = 1.0
        ' Example: Attacchi 2, Protezione 3 and Vernice 2 give 1.0 * 0.67 * 0.75 * 0.85 =
        ' 0.427125.
        Return coeffAltezza * coeffAttacchi * coeffProtezione * coeffVernice

    End Function

End Class
