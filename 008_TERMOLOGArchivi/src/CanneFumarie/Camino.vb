' Camino holds one record (name, notes, shape, material, diameters, percentages, pressure) plus a
' ResistenzaTermica of layers, a list of Accidentalita items and a MarcaTipoModello, and writes
' itself by hand as one "Camino" XML element. WriteXml emits a fixed sequence of child elements,
' and ReadXml consumes them in that same order with ReadElementString, so the two methods must
' change together. Clone reuses this round trip, so only what WriteXml writes gets copied. Area
' and Perimetro are derived on demand from diametroIdraulicoInterno, taken in millimetres.
Imports System.ComponentModel
Imports System.Linq
Imports System.Xml.Serialization
Namespace CanneFumarie
<Serializable()>
Public Class Camino
    Implements IXmlSerializable, ICloneable

    ''' <summary>
    ''' Copies by writing this instance to a memory stream and reading it back into a new Camino, so
    ''' the copy gets the same GUID rather than a fresh one.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim Stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Dim Writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(Stream)
        Me.WriteXml(Writer)
        ' Flush must precede the rewind, or bytes still buffered in the writer would be missing
        ' when the reader starts.
        Writer.Flush()
        Stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim Reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(Stream)
        ' Moves the reader onto the root element so that ReadXml's check for the name "Camino"
        ' succeeds.
        Reader.MoveToContent()
        ' The constructor has already created Strati, Anagrafica and an empty Accidentalità list,
        ' which ReadXml fills in place instead of creating them.
        Dim copia As New Camino
        copia.ReadXml(Reader)
        Stream.Close()
        Return copia
    End Function
    ''' <summary>
    ''' Each new instance gets a fresh GUID and defaults of diameter 80, r 1 and PercCentrale 100.
    ''' Strati and Anagrafica are created here because ReadXml calls ReadXml on these existing
    ''' objects.
    ''' </summary>
    Sub New()
        pGUID = System.Guid.NewGuid.ToString
        pNome = "Nuovo camino"
        pDescrizione = ""
        pImmagine = ""
        pNote = ""
        Me.Anagrafica = New TERMOLOG.Archivi.Elementi.MarcaTipoModello
        Me.Strati = New ResistenzaTermica
        Me.CalcoloAutomaticoR = True
        Me.Forma = Camino.E_FORMA.CIRCOLARE
        Me.Materiale = Camino.E_MATERIALE.ACCIAIO_SALDATO
        Me.Diametro = 80
        Me.r = 1
        Me.PercCentrale = 100
        Accidentalità = New List(Of Accidentalita)
    End Sub

    Private pNome As String
    Private pNote As String
    Private pDescrizione As String
    Private pImmagine As String
    Private pGUID As String
    Private pAnagrafica As Elementi.MarcaTipoModello
    Public Property Accidentalità As List(Of Accidentalita)


    Public CalcoloAutomaticoR As Boolean
    Public Enum E_FORMA
        <Description("Circolare")> CIRCOLARE
        <Description("Rettangolare")> RETTANGOLARE
        <Description("Ellittico")> ELLITTICO
    End Enum


    ''' <summary>
    ''' For RETTANGOLARE, Diametro and Angolo are printed as the two sides, so Diametro 200 and
    ''' Angolo 150 give "Rettangolare 200x150 mm". Any other shape prints only Diametro, so the
    ''' defaults give "Circolare Ø=80 mm".
    ''' </summary>
    Public ReadOnly Property DiametroInStringa As String
        Get
            Dim retVal As String
            If Forma = E_FORMA.RETTANGOLARE Then
                retVal = "{0} {1}x{2} mm"
                retVal = String.Format(retVal, StrConv(Forma.ToString, VbStrConv.ProperCase), Diametro.ToString("N0"), Angolo.ToString("N0"))
            Else
                retVal = "{0} Ø={1} mm"
                retVal = String.Format(retVal, StrConv(Forma.ToString, VbStrConv.ProperCase), Diametro.ToString)
            End If

            Return retVal
        End Get
    End Property
    Public Property Diametro As Double
    ''' <summary>
    ''' Divides the millimetre diameter by 2000 to get the radius in metres, so 80 gives π·0.04² ≈
    ''' 0.005027 m². It is 0 until diametroIdraulicoInterno is set, because the constructor leaves
    ''' that value at 0.
    ''' </summary>
    Public ReadOnly Property Area As Double
        Get
            Return Math.PI * (Me.diametroIdraulicoInterno / 2000) ^ 2
        End Get
    End Property
    ''' <summary>
    ''' Circumference in metres: a diameter of 80 mm gives π·0.08 ≈ 0.2513.
    ''' </summary>
    Public ReadOnly Property Perimetro As Double
        Get
            Return Math.PI * (Me.diametroIdraulicoInterno / 1000)
        End Get
    End Property
    Public Property Angolo As Double
    Public Property PercCentrale As Double
    Public Property PercZR As Double
    Public Property PercZNC As Double
    Public Property PercEsterno As Double
    Public Property L As Double
    Public Property H As Double
    Public Property Z As Double
    Public Property r As Double
    Public Property Sp As Double
    Public Property Rt As Double
    Public Property Materiale As E_MATERIALE
    Public Property Comignolo As Boolean
    Public Property Pressione As Double

    Public Property Strati As ResistenzaTermica

    Public Forma As E_FORMA

    Public Property diametroIdraulicoInterno As Double
    Public Property diametroIdraulicoEsterno As Double

    Public Enum E_MATERIALE
        <Description("Acciaio saldato")> ACCIAIO_SALDATO
        <Description("Vetro")> VETRO
        <Description("Plastica")> PLASTICA
        <Description("Alluminio")> ALLUMINIO
        <Description("Rivestimento ceramico")> CERAMICA
        <Description("Mattoni")> MATTONI
        <Description("Metallo saldato")> METALLO_SALDATO
        <Description("Cemento")> CEMENTO
        <Description("Fibrocemento")> FIBROCEMENTO
        <Description("Muratura")> MURATURA
        <Description("Metallo corrugato")> METALLO_CORRUGATO
    End Enum


    Public Property GUID As String
        Get
            Return pGUID
        End Get
        Set(ByVal value As String)
            pGUID = value
        End Set
    End Property
    Public Property Immagine As String
        Get
            Return pImmagine
        End Get
        Set(ByVal value As String)
            pImmagine = value
        End Set
    End Property
    Public Property Descrizione As String
        Get
            Return pDescrizione
        End Get
        Set(ByVal value As String)
            pDescrizione = value
        End Set
    End Property
    Public Property Nome As String
        Get
            Return pNome
        End Get
        Set(ByVal value As String)
            pNome = value
        End Set
    End Property
    Public Property Note As String
        Get
            Return pNote
        End Get
        Set(ByVal value As String)
            pNote = value
        End Set
    End Property
    Public Property Anagrafica As TERMOLOG.Archivi.Elementi.MarcaTipoModello
        Get
            Return pAnagrafica
        End Get
        Set(ByVal value As TERMOLOG.Archivi.Elementi.MarcaTipoModello)
            pAnagrafica = value
        End Set
    End Property


    Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any statement that throws is skipped, so that property keeps its earlier value and
        ' reading continues with the next element.
        On Error Resume Next
        ' If the reader is not on a "Camino" element, nothing is read and the instance is
        ' unchanged.
        If reader.Name = "Camino" Then
            reader.ReadStartElement("Camino")
            pNome = reader.ReadElementString("Nome")
            pDescrizione = reader.ReadElementString("Descrizione")
            pImmagine = reader.ReadElementString("Immagine")
            pGUID = reader.ReadElementString("GUID")
            Note = reader.ReadElementString("Note")
            ' Val parses with a dot as decimal separator and tolerates the leading space that Str
            ' writes, matching WriteXml.
            Me.Diametro = Val(reader.ReadElementString("Diametro"))
            Me.Angolo = Val(reader.ReadElementString("Angolo"))
            Me.PercCentrale = Val(reader.ReadElementString("PercCentrale"))
            Me.PercZR = Val(reader.ReadElementString("PercZR"))
            Me.PercZNC = Val(reader.ReadElementString("PercZNC"))
            Me.PercEsterno = Val(reader.ReadElementString("PercEsterno"))
            Me.L = Val(reader.ReadElementString("L"))
            Me.H = Val(reader.ReadElementString("H"))
            Me.Z = Val(reader.ReadElementString("Z"))
            Me.r = Val(reader.ReadElementString("r"))
            Me.Sp = Val(reader.ReadElementString("Sp"))
            Me.Rt = Val(reader.ReadElementString("Rt"))
            Me.Pressione = Val(reader.ReadElementString("Pressione"))
            ' Enums are stored as integers, so reordering E_MATERIALE or E_FORMA members would
            ' change the meaning of saved data.
            Me.Materiale = CInt(reader.ReadElementString("Materiale"))
            Me.Comignolo = CBool(reader.ReadElementString("Comignolo"))
            Me.Forma = CInt(reader.ReadElementString("Forma"))
            Me.CalcoloAutomaticoR = CBool(reader.ReadElementString("CalcoloAutomaticoR"))
            ' These two elements are read only when present, so input without them leaves both
            ' diameters unchanged. CDbl here and CStr in WriteXml both follow the current culture.
            If reader.Name = "diametroIdraulicoInterno" Then
                Me.diametroIdraulicoInterno = CDbl(reader.ReadElementString("diametroIdraulicoInterno"))
                Me.diametroIdraulicoEsterno = CDbl(reader.ReadElementString("diametroIdraulicoEsterno"))
            End If
            ' Strati consumes its own part of the stream at this exact point in the sequence.
            Me.Strati.ReadXml(reader)
            reader.ReadStartElement("Perdite")
            ' The loop relies on Accidentalita.ReadXml moving the reader past each PerditaDiCarico
            ' element. Items are appended, so reading into an instance that already has items adds
            ' to them.
            Do While reader.Name = "PerditaDiCarico"
                Dim Perdita As New Accidentalita
                Perdita.ReadXml(reader)
                Accidentalità.Add(Perdita)
            Loop
            ' An empty <Perdite/> is consumed entirely by ReadStartElement, so an end tag is read
            ' only when one is actually there.
            If reader.Name = "Perdite" Then
                reader.ReadEndElement()
            End If

            ' Anagrafica comes last before the closing Camino tag, mirroring the order in
            ' WriteXml.
            Me.Anagrafica.ReadXml(reader)
            reader.ReadEndElement()

        End If

    End Sub

    Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' A failing write is skipped and the remaining elements are still written, which can leave
        ' gaps that ReadXml's fixed order will misread.
        On Error Resume Next
        writer.WriteStartElement("Camino")
        writer.WriteElementString("Nome", pNome)
        writer.WriteElementString("Descrizione", pDescrizione)
        writer.WriteElementString("Immagine", pImmagine)
        writer.WriteElementString("GUID", pGUID)
        writer.WriteElementString("Note", pNote)
        ' Str always uses a dot as decimal separator and puts a leading space before non-negative
        ' numbers, for example " 80".
        writer.WriteElementString("Diametro", Str(Me.Diametro))
        writer.WriteElementString("Angolo", Str(Me.Angolo))
        writer.WriteElementString("PercCentrale", Str(Me.PercCentrale))
        writer.WriteElementString("PercZR", Str(Me.PercZR))
        writer.WriteElementString("PercZNC", Str(Me.PercZNC))
        writer.WriteElementString("PercEsterno", Str(Me.PercEsterno))
        writer.WriteElementString("L", Str(Me.L))
        writer.WriteElementString("H", Str(Me.H))
        writer.WriteElementString("Z", Str(Me.Z))
        writer.WriteElementString("r", Str(Me.r))
        writer.WriteElementString("Sp", Str(Me.Sp))
        writer.WriteElementString("Rt", Str(Me.Rt))
        writer.WriteElementString("Pressione", Str(Me.Pressione))
        writer.WriteElementString("Materiale", CStr(CInt(Me.Materiale)))
        writer.WriteElementString("Comignolo", CStr(Me.Comignolo))
        writer.WriteElementString("Forma", CStr(CInt(Me.Forma)))
        writer.WriteElementString("CalcoloAutomaticoR", CStr(Me.CalcoloAutomaticoR))
        ' These two values are always written, even when 0, so files written here always satisfy
        ' the presence check in ReadXml.
        writer.WriteElementString("diametroIdraulicoInterno", CStr(Me.diametroIdraulicoInterno))
        writer.WriteElementString("diametroIdraulicoEsterno", CStr(Me.diametroIdraulicoEsterno))

        Me.Strati.WriteXml(writer)

        writer.WriteStartElement("Perdite")
        ' Items are written in list order and read back in the same order.
        For index As Integer = 0 To Accidentalità.Count - 1
            Accidentalità(index).WriteXml(writer)
        Next
        writer.WriteEndElement()
        Me.Anagrafica.WriteXml(writer)
        writer.WriteEndElement()

    End Sub
End Class
End Namespace
