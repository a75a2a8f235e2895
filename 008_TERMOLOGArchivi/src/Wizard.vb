' Keeps a large set of measurements, flags, text, fixed-size arrays, named point pairs, colours
' and two lists of table rows in one serializable object, with defaults set by the constructor and
' by property initializers. WriteXml emits everything as child elements of a single Wizard element
' in a fixed order, and ReadXml walks the same sequence element by element, so the two methods
' must stay in step: an element added, renamed or moved in one needs the same change in the other.
' Numbers go out through Str and come back through Val, both culture-independent with a dot as
' decimal separator. Blocks a file may lack are read only when the reader is positioned on their
' first element name. The short w-names in the XmlAttribute and XmlElement attributes are used by
' XmlSerializer and play no part in ReadXml or WriteXml, while Clone makes a deep copy by a binary
' serialize-and-deserialize round trip in memory.
Imports System.IO
Imports System.Drawing
Imports System.Globalization
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti

#Region "Wizard XML"
''' <summary>
''' The Serializable attribute is what lets Clone's BinaryFormatter process this type; every type
''' reachable from its fields, including the row types held in the two lists, must be serializable
''' as well or the copy cannot be made.
''' </summary>
<System.Serializable(), XmlRoot("Wizard")> _
Public Class Wizard
    Implements ICloneable

    ''' <summary>
    ''' These defaults stay in place for any value ReadXml cannot find or convert, because ReadXml
    ''' only assigns what it reads successfully; the two row lists are the exception, as ReadXml
    ''' always replaces them.
    ''' </summary>
    Public Sub New()
        Hnetta = 3
        Balconi_L = 1.5
        Millesimi = 1000
        Porta_H = 2.1
        Porta_L = 0.8
        ColoreFinitura = 0
        ' Now is local time, in line with the local-time handling of the date in ReadXml and the
        ' short date WriteXml writes.
        DatASopralluogo = Now
        Serramento_SottoFinestra_S = 14
        Serramento_SottoFinestra_Struttura = 1
        RivestimentoPavimento = 2
        immaginePiantina = ""
        ' Created here so ReadXml can call ContainsKey and Add and WriteXml can read Count without
        ' meeting Nothing; ReadXml adds to this same dictionary instead of replacing it.
        dictCoppiePunti = New Dictionary(Of String, Point())
        ' A scale of 1 is what remains when a file has no Scala element.
        scala = 1
        ' Zero radians is what remains when a file has no AngoloNord element.
        angoloNord = 0
    End Sub
    <XmlAttribute("w1")> _
    Public Property Sof_interno() As Boolean
    <XmlAttribute("w2")> _
    Public Property Sof_Sup_interno() As Double
    <XmlAttribute("w3")> _
    Public Property Parete_EC() As Boolean
    <XmlAttribute("w4")> _
    Public Property Parete_L_EC() As Double
    <XmlAttribute("w5")> _
    Public Property Parete_H_EC() As Double
    <XmlAttribute("w6")> _
    Public Property Pav_interno_Perimetro() As Double
    <XmlAttribute("w7")> _
    Public Property Sof_interno_Perimetro() As Double
    <XmlAttribute("w8")> _
    Public Property Serramento_Tende() As Boolean
    <XmlAttribute("w9")> _
    Public Property Serramento_SottoFinestra() As Boolean
    <XmlAttribute("w10")> _
    Public Property Serramento_SottoFinestra_Tipo() As Integer
    <XmlAttribute("w11")> _
    Public Property Serramento_SottoFinestra_Struttura() As Integer
    <XmlAttribute("w12")> _
    Public Property Serramento_SottoFinestra_S() As Double
    <XmlAttribute("w13")> _
    Public Property Serramento_SottoFinestra_U() As Double
    <XmlAttribute("w14")> _
    Public Property Serramento_SottoFinestra_Y() As Double
    <XmlAttribute("w15")> _
    Public Property Millesimi() As Double
    <XmlElement("w16")> _
    Public Serramento_LHN(7, 7) As Double
    <XmlAttribute("w17")> _
    Public Property Serramento_Vetro() As Integer
    <XmlAttribute("w18")> _
    Public Property Serramento_Telaio() As Integer
    <XmlAttribute("w19")> _
    Public Property Serramento_Chiusura() As Integer
    <XmlAttribute("w20")> _
    Public Property Serramento_CassonettoIsolato() As Boolean
    <XmlAttribute("w21")> _
    Public Property Serramento_Cassonetto() As Boolean
    <XmlAttribute("w22")> _
    Public Property Serramento_AggettiH() As Boolean
    <XmlAttribute("w23")> _
    Public Property DatASopralluogo() As DateTime
    <XmlAttribute("w24")> _
    Public Property ColoreFinitura() As Integer
    <XmlAttribute("w25")> _
    Public Property Hnetta() As Double

    <XmlAttribute("w26")> _
    Public Property RivestimentoPavimento() As Integer
    <XmlAttribute("w27")> _
    Public Property SupUtile() As Double

    <XmlElement("w28")> _
    Public L(7) As Double
    <XmlElement("w29")> _
    Public Balconi(7) As Boolean
    <XmlElement("w30")> _
    Public LBalconi(7) As Double

    <XmlAttribute("w31")> _
    Public Property Pav_Esterno() As Boolean
    <XmlAttribute("w32")> _
    Public Property Pav_Sup_Esterno() As Double
    <XmlAttribute("w33")> _
    Public Property Pav_Sup_Esterno_Perimetro() As Double
    <XmlAttribute("w34")> _
    Public Property Pav_Terreno() As Boolean

    <XmlAttribute("w35")> _
    Public Property Pav_Sup_Terreno() As Double
    <XmlAttribute("w36")> _
    Public Property Pav_Sup_Terreno_Perimetro() As Double
    <XmlAttribute("w37")> _
    Public Property Pav_interno() As Boolean
    <XmlAttribute("w38")> _
    Public Property Pav_Sup_interno() As Double
    <XmlAttribute("w39")> _
    Public Property Pav_Sup_interno_Perimetro() As Double
    <XmlAttribute("w40")> _
    Public Property Pav_Garage() As Boolean
    <XmlAttribute("w41")> _
    Public Property Pav_Sup_Garage() As Double
    <XmlAttribute("w42")> _
    Public Property Pav_Sup_Garage_Perimetro() As Double
    <XmlAttribute("w43")> _
    Public Property Pav_Cantina() As Boolean
    <XmlAttribute("w44")> _
    Public Property Pav_Sup_Cantina() As Double
    <XmlAttribute("w45")> _
    Public Property Pav_Sup_Cantina_Perimetro() As Double
    <XmlAttribute("w46")> _
    Public Property Sof_Esterno() As Boolean
    <XmlAttribute("w47")> _
    Public Property Sof_Sup_Esterno() As Double
    <XmlAttribute("w48")> _
    Public Property Sof_Sup_Esterno_Perimetro() As Double
    <XmlAttribute("w49")> _
    Public Property Sof_SottoTetto() As Boolean
    <XmlAttribute("w50")> _
    Public Property Sof_Sup_SottoTetto() As Double
    <XmlAttribute("w51")> _
    Public Property Sof_Sup_SottoTetto_Perimetro() As Double
    <XmlAttribute("w52")> _
    Public Property Pareti_Vano1() As Boolean
    <XmlAttribute("w53")> _
    Public Property Pareti_Sup_Vano1() As Double
    <XmlAttribute("w54")> _
    Public Property Pareti_Vano2() As Boolean
    <XmlAttribute("w55")> _
    Public Property VersoPorta() As Integer
    <XmlAttribute("w56")> _
    Public Property DirezionePorta() As Integer
    <XmlAttribute("w57")> _
    Public Property Porta_L() As Double
    <XmlAttribute("w58")> _
    Public Property Porta_H() As Double
    <XmlAttribute("w59")> _
    Public Property Pareti_Sup_Vano2() As Double
    <XmlAttribute("w60")> _
    Public Property Pareti_Sup_EC() As Double
    <XmlElement("w61")> _
    Public Tipo_Struttura(12) As Integer
    <XmlElement("w62")> _
    Public SottoTipo_Struttura(12) As Integer
    <XmlElement("w63")> _
    Public Spessore_Struttura(12) As Integer
    <XmlElement("w64")> _
    Public U_Struttura(12) As Double
    <XmlElement("w65")> _
    Public Y_Struttura(12) As Double
    ''' <summary>
    ''' Every slot starts as Nothing; ReadXml fills a slot only when its name element is present in
    ''' the file.
    ''' </summary>
    <XmlElement("w66")> _
    Public Nome_Struttura(12) As String
    <XmlElement("w67")> _
    Public ID_Struttura(12) As Integer
    <XmlAttribute("w68")> _
    Public Property ID_Zona() As Integer
    <XmlAttribute("w69")> _
    Public Property ID_Locale() As Integer
    <XmlAttribute("w70")> _
    Public Property Ponti_Serramenti() As Integer
    <XmlAttribute("w71")> _
    Public Property Ponti_Soffitto() As Integer
    <XmlAttribute("w72")> _
    Public Property Ponti_Pavimento() As Integer
    <XmlAttribute("w73")> _
    Public Property Ponti_Angoli() As Integer
    <XmlAttribute("w74")> _
    Public Property Ponti_Serramenti_U() As Double
    <XmlAttribute("w75")> _
    Public Property Ponti_Soffitto_U() As Double
    <XmlAttribute("w76")> _
    Public Property Ponti_Pavimento_U() As Double
    <XmlAttribute("w77")> _
    Public Property Ponti_Angoli_U() As Double
    <XmlAttribute("w78")> _
    Public Property Ponti_Serramenti_Locale() As Integer
    <XmlAttribute("w79")> _
    Public Property Ponti_Soffitto_Locale() As Integer
    <XmlAttribute("w80")> _
    Public Property Ponti_Pavimento_Locale() As Integer
    <XmlAttribute("w81")> _
    Public Property Ponti_Angoli_Locale() As Integer
    <XmlAttribute("w82")> _
    Public Property Pareti_L_Vano1() As Double
    <XmlAttribute("w83")> _
    Public Property Pareti_H_Vano1() As Double
    <XmlAttribute("w84")> _
    Public Property Pareti_L_Vano2() As Double
    <XmlAttribute("w85")> _
    Public Property Pareti_H_Vano2() As Double
    <XmlAttribute("w86")> _
    Public Property Balconi_L() As Double
    <XmlAttribute("w87")> _
    Public Property IG_Ponti_AngoliInterni() As Integer
    <XmlAttribute("w88")> _
    Public Property IG_Ponti_AngoliEsterni() As Integer
    <XmlAttribute("w89")> _
    Public Property IG_Ponti_Gruppo() As String
    <XmlAttribute("w90")> _
    Public Property IG_Ponti_PareteInterna() As Integer
    <XmlAttribute("w91")> _
    Public Property IG_Ponti_Pilastri() As Integer
    <XmlAttribute("w92")> _
    Public Property IG_Ponti_Pavimenti() As Integer
    <XmlAttribute("w93")> _
    Public Property IG_Ponti_Soffitti() As Integer
    <XmlAttribute("w94")> _
    Public Property IG_Ponti_Serramenti() As Integer
    <XmlAttribute("w95")> _
    Public Property Immagine() As Boolean
    <XmlAttribute("w96")> _
    Public Property FileImmagine() As String
    <XmlAttribute("w97")> _
    Public Property Foglio() As String
    <XmlAttribute("w98")> _
    Public Property Particella() As String
    <XmlAttribute("w99")> _
    Public Property Subalterno() As String
    <XmlAttribute("w100")> _
    Public Property Sezione() As String
    <XmlAttribute("w101")> _
    Public Property Piano() As String
    <XmlAttribute("w102")> _
    Public Property IDProprietario() As Integer
    <XmlAttribute("w103")> _
    Public Property IDCertificatore() As Integer
    <XmlAttribute("w104")> _
    Public Property Indirizzo() As String
    <XmlAttribute("w105")> _
    Public Property Civico() As String
    <XmlAttribute("w106")> _
    Public Property Interno() As String
    <XmlAttribute("w107")> _
    Public Property Comune() As String
    <XmlAttribute("w108")> _
    Public Property Provincia() As String
    <XmlAttribute("w109")> _
    Public Property Regione() As String
    <XmlAttribute("w110")> _
    Public Property NumCertificato() As String
    <XmlAttribute("w111")> _
    Public Property Ill_Potenza() As Double
    <XmlAttribute("w112")> _
    Public Property Ill_TipoIlluminamento() As Integer
    <XmlAttribute("w113")> _
    Public Property Ill_TipoSisControlloLuce() As Integer
    <XmlAttribute("w114")> _
    Public Property Ill_TipoSisControlloPres() As Integer
    <XmlAttribute("w115")> _
    Public Property Ill_TipoVetro() As Integer
    <XmlAttribute("w116")> _
    Public Property Ill_FAttoreIllumCostante() As Integer
    <XmlAttribute("w117")> _
    Public Property Ill_TipoLampada() As Integer
    <XmlAttribute("w118")> _
    Public Property Ill_chkAccensioneContemporanea() As Boolean
    <XmlAttribute("w119")> _
    Public Property Ill_chkFattoreAssenza() As Boolean
    <XmlAttribute("w120")> _
    Public Property Ill_fattoreAssenza() As Double

    ''' <summary>
    ''' Held as a Byte, so a value read back outside 0 to 255 fails the narrowing and, under
    ''' ReadXml's error handling, leaves the previous value.
    ''' </summary>
    <XmlAttribute("w121")> _
    Public Property Classificazione() As Byte

#Region "IG Semplificato"
    Private _immaginePiantina As String

    <XmlAttribute("w122")> _
    Public Property immaginePiantina() As String
        Get
            Return _immaginePiantina
        End Get
        Set(ByVal value As String)
            _immaginePiantina = value
        End Set
    End Property
    ''' <summary>
    ''' Dictionary keys are unique, so each kind of reference holds a single segment; ReadXml keeps
    ''' the segment already stored under a key and ignores any later one with the same key.
    ''' </summary>
    Private _dictCoppiePunti As Dictionary(Of String, Point())
    ''' <summary>
    ''' L'key rappresenta il tipo di riferimento bidimensionale nella piantina, il Point() contiene esattamente due punti collegati tra di loro
    ''' </summary>
    <XmlElement("w123")> _
    Public Property dictCoppiePunti() As Dictionary(Of String, Point())
        Get
            Return _dictCoppiePunti
        End Get
        Set(ByVal value As Dictionary(Of String, Point()))
            _dictCoppiePunti = value
        End Set
    End Property

    ''' <summary>
    ''' Written with Str and read with Val, e.g. a scale of 0.5 becomes the text " .5" and reads
    ''' back as 0.5, then narrowed to Single.
    ''' </summary>
    Private _scala As Single
    <XmlAttribute("w124")> _
    Public Property scala() As Single
        Get
            Return _scala
        End Get
        Set(ByVal value As Single)
            _scala = value
        End Set
    End Property

    ''' <summary>
    ''' Angolo in radianti
    ''' </summary>
    Private _angoloNord As Single
    ''' <summary>
    ''' Travels as dot-decimal text through Str and Val, so the radian value does not depend on
    ''' culture and keeps Single precision.
    ''' </summary>
    <XmlAttribute("w125")> _
    Public Property angoloNord() As Single
        Get
            Return _angoloNord
        End Get
        Set(ByVal value As Single)
            _angoloNord = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Property initializers run when the object is constructed, before the body of New, so these
    ''' colours are the values kept whenever a file has no matching Color element.
    ''' </summary>
    <XmlAttribute("w126")> _
    Public Property IG_Ponti_AngoliInterni_colore() As Color = Color.FromArgb(0, 153, 0)

    <XmlAttribute("w127")> _
    Public Property IG_Ponti_AngoliEsterni_colore() As Color = Color.FromArgb(0, 153, 0)

    <XmlAttribute("w128")> _
    Public Property IG_Ponti_PareteInterna_colore() As Color = Color.FromArgb(102, 51, 204)

    <XmlAttribute("w129")> _
    Public Property IG_Ponti_Pilastri_colore() As Color = Color.FromArgb(0, 204, 255)

    <XmlAttribute("w130")> _
    Public Property IG_Ponti_Pavimenti_colore() As Color = Color.FromArgb(255, 204, 0)

    <XmlAttribute("w131")> _
    Public Property IG_Ponti_Soffitti_colore() As Color = Color.FromArgb(255, 204, 0)

    <XmlAttribute("w132")> _
    Public Property IG_Ponti_Serramenti_colore() As Color = Color.Red

    ''' <summary>
    ''' Zero is the value kept when a file has no IG_Ponti_Serramenti_modo element.
    ''' </summary>
    <XmlAttribute("w133")> _
    Public Property IG_Ponti_Serramenti_modo() As Byte = 0

    ''' <summary>
    ''' As New gives an empty list at construction; ReadXml replaces it with a fresh list on every
    ''' read, and WriteXml writes its block only when it holds rows.
    ''' </summary>
    <XmlAttribute("w134")> _
    Public Property Wizard_struttureDisperdenti() As New List(Of RigaTabellaGeometria)


    ''' <summary>
    ''' Same life cycle as Wizard_struttureDisperdenti: fresh list on each ReadXml, block written
    ''' only when it has rows.
    ''' </summary>
    <XmlAttribute("w135")> _
    Public Property Wizard_serramenti() As New List(Of RigaTabellaSerramenti)


    <XmlAttribute("w136")> _
    Public Property Serramento_Allineamento() As Byte

    ''' <summary>
    ''' Read and written as one of the optional trailing elements after the two row lists.
    ''' </summary>
    <XmlAttribute("w137")> _
    Public Property indiceParetePorta() As Integer


    <XmlAttribute("w138")> _
    Public Property IG_Ponti_Lucernari() As Integer


    ''' <summary>
    ''' Red is kept when a file has no IG_Ponti_LucernariColor element.
    ''' </summary>
    <XmlAttribute("w139")> _
    Public Property IG_Ponti_Lucernari_colore() As Color = Color.Red

    <XmlAttribute("w140")> _
    Public Property IG_Ponti_Lucernari_modo() As Byte = 0

    ''' <summary>
    ''' Reads the element sequence WriteXml produces, starting from a reader positioned on the
    ''' Wizard start element; on any other node nothing is read and the reader does not move. Each
    ''' ReadElementString call names the element it expects, so the order here must match WriteXml
    ''' exactly, and optional parts are gated on reader.Name, the name of the current element.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' With On Error Resume Next a statement that raises, such as a name mismatch or a failed
        ' conversion, is skipped and execution goes on with the next statement, so the affected
        ' member keeps its earlier value instead of the whole read stopping.
        On Error Resume Next
        If reader.Name = "Wizard" Then
            reader.ReadStartElement("Wizard")
            ' First of the two ColoreFinitura elements WriteXml emits; the second read further
            ' down overwrites this value.
            ColoreFinitura = reader.ReadElementString("ColoreFinitura")
            ' The date is read only when present, so a file without it still loads from the next
            ' element on.
            If reader.Name = "DatASopralluogo" Then

                Dim s As String
                ' Without a name argument ReadElementString accepts whatever element is current,
                ' which the If above has already checked.
                s = reader.ReadElementString()

                ' convert the string to a DateTime
                If DateTime.TryParseExact(s, My.Application.Culture.DateTimeFormat.ShortDatePattern, My.Application.Culture, DateTimeStyles.AssumeLocal, DatASopralluogo) Then
                    DatASopralluogo = DatASopralluogo.ToLocalTime
                Else
                    ' When TryParseExact fails it has already written DateTime.MinValue back into
                    ' the property, so if CDate also raises here the date stays at MinValue.
                    DatASopralluogo = CDate(s)
                End If

            End If
            ' Reads 64 elements with i outer and j inner, the same order WriteXml uses; Val
            ' ignores the leading space Str adds, e.g. " 1.25" gives 1.25.
            For i As Integer = 0 To 7
                For j As Integer = 0 To 7
                    Serramento_LHN(i, j) = Val(reader.ReadElementString(String.Format("Serramento_Vetro_{0}_{1}", i, j)))
                Next
            Next
            ' Val returns a Double that is narrowed to Integer on assignment with rounding to
            ' even, e.g. " 2.5" would become 2.
            Me.Serramento_Vetro = Val(reader.ReadElementString("Serramento_Vetro"))
            Me.Serramento_Telaio = Val(reader.ReadElementString("Serramento_Telaio"))
            Me.Serramento_Chiusura = Val(reader.ReadElementString("Serramento_Chiusura"))
            ' Boolean elements hold the text True or False; assigning the string converts it, and
            ' any other text raises and is skipped.
            Me.Serramento_Cassonetto = reader.ReadElementString("Serramento_Cassonetto")
            Me.Serramento_AggettiH = reader.ReadElementString("Serramento_AggettiH")
            ' A second slot where the date is accepted, after the shutter flags; WriteXml never
            ' puts it here, so this only serves files laid out that way.
            If reader.Name = "DatASopralluogo" Then
                DatASopralluogo = CDate(reader.ReadElementString("DatASopralluogo")).ToLocalTime
            End If
            ' Second copy of ColoreFinitura written by WriteXml, read so the reader moves past it;
            ' its value replaces the one read first.
            Me.ColoreFinitura = Val(reader.ReadElementString("ColoreFinitura"))
            Me.Hnetta = Val(reader.ReadElementString("Hnetta"))
            Me.SupUtile = Val(reader.ReadElementString("SupUtile"))
            ' All eight elements are named L, so only their position decides which slot each
            ' fills.
            For i = 0 To 7
                L(i) = Val(reader.ReadElementString("L"))
            Next
            Me.Pav_Esterno = reader.ReadElementString("Pav_Esterno")
            Me.Pav_Sup_Esterno = Val(reader.ReadElementString("Pav_Sup_Esterno"))
            Me.Pav_Terreno = reader.ReadElementString("Pav_Terreno")
            Me.Pav_Sup_Terreno = Val(reader.ReadElementString("Pav_Sup_Terreno"))
            Me.Pav_Garage = reader.ReadElementString("Pav_Garage")
            Me.Pav_Sup_Garage = Val(reader.ReadElementString("Pav_Sup_Garage"))
            Me.Pav_Cantina = reader.ReadElementString("Pav_Cantina")
            Me.Pav_Sup_Cantina = Val(reader.ReadElementString("Pav_Sup_Cantina"))
            Me.Sof_Esterno = reader.ReadElementString("Sof_Esterno")
            Me.Sof_Sup_Esterno = Val(reader.ReadElementString("Sof_Sup_Esterno"))
            Me.Sof_SottoTetto = reader.ReadElementString("Sof_SottoTetto")
            Me.Sof_Sup_SottoTetto = Val(reader.ReadElementString("Sof_Sup_SottoTetto"))
            Me.Pareti_Vano1 = reader.ReadElementString("Pareti_Vano1")
            Me.Pareti_Sup_Vano1 = Val(reader.ReadElementString("Pareti_Sup_Vano1"))
            Me.Pareti_Vano2 = reader.ReadElementString("Pareti_Vano2")
            Me.Pareti_Sup_Vano2 = Val(reader.ReadElementString("Pareti_Sup_Vano2"))
            ' Thirteen groups of six or seven elements, each name carrying the index, e.g.
            ' Tipo_Struttura_0 through ID_Struttura_0 and then nome_Struttura_0, before the group
            ' for index 1 starts.
            For i = 0 To 12
                Tipo_Struttura(i) = Val(reader.ReadElementString("Tipo_Struttura_" + i.ToString))
                SottoTipo_Struttura(i) = Val(reader.ReadElementString("SottoTipo_Struttura_" + i.ToString))
                Spessore_Struttura(i) = Val(reader.ReadElementString("Spessore_Struttura_" + i.ToString))
                U_Struttura(i) = Val(reader.ReadElementString("U_Struttura_" + i.ToString))
                Y_Struttura(i) = Val(reader.ReadElementString("Y_Struttura_" + i.ToString))
                ID_Struttura(i) = Val(reader.ReadElementString("ID_Struttura_" + i.ToString))
                ' The name element is optional, and the check looks only at the lowercase nome
                ' prefix of the current element before reading the name for this index.
                If reader.Name.StartsWith("nome") Then
                    Nome_Struttura(i) = reader.ReadElementString("nome_Struttura_" + i.ToString)
                End If
            Next
            Me.ID_Zona = Val(reader.ReadElementString("ID_Zona"))
            Me.ID_Locale = Val(reader.ReadElementString("ID_Locale"))
            Me.Pav_Sup_Cantina_Perimetro = Val(reader.ReadElementString("Pav_Sup_Cantina_Perimetro"))
            Me.Pav_Sup_Esterno_Perimetro = Val(reader.ReadElementString("Pav_Sup_Esterno_Perimetro"))
            Me.Pav_Sup_Garage_Perimetro = Val(reader.ReadElementString("Pav_Sup_Garage_Perimetro"))
            Me.Pav_Sup_Terreno_Perimetro = Val(reader.ReadElementString("Pav_Sup_Terreno_Perimetro"))
            Me.Sof_Sup_Esterno_Perimetro = Val(reader.ReadElementString("Sof_Sup_Esterno_Perimetro"))
            Me.Sof_Sup_SottoTetto_Perimetro = Val(reader.ReadElementString("Sof_Sup_SottoTetto_Perimetro"))
            Me.Ponti_Serramenti = Val(reader.ReadElementString("Ponti_Serramenti"))
            Me.Ponti_Soffitto = Val(reader.ReadElementString("Ponti_Soffitto"))
            Me.Ponti_Pavimento = Val(reader.ReadElementString("Ponti_Pavimento"))
            Me.Ponti_Angoli = Val(reader.ReadElementString("Ponti_Angoli"))
            ' The four U values form one optional block detected by its first element only; when
            ' Ponti_SerramentiU is present the other three must follow in this order.
            If reader.Name = "Ponti_SerramentiU" Then
                Me.Ponti_Serramenti_U = Val(reader.ReadElementString("Ponti_SerramentiU"))
                Me.Ponti_Soffitto_U = Val(reader.ReadElementString("Ponti_SoffittoU"))
                Me.Ponti_Pavimento_U = Val(reader.ReadElementString("Ponti_PavimentoU"))
                Me.Ponti_Angoli_U = Val(reader.ReadElementString("Ponti_AngoliU"))
            End If
            Me.Ponti_Serramenti_Locale = Val(reader.ReadElementString("Ponti_Serramenti_Locale"))
            Me.Ponti_Soffitto_Locale = Val(reader.ReadElementString("Ponti_Soffitto_Locale"))
            Me.Ponti_Pavimento_Locale = Val(reader.ReadElementString("Ponti_Pavimento_Locale"))
            Me.Ponti_Angoli_Locale = Val(reader.ReadElementString("Ponti_Angoli_Locale"))
            Me.Pareti_H_Vano1 = Val(reader.ReadElementString("Pareti_H_Vano1"))
            Me.Pareti_H_Vano2 = Val(reader.ReadElementString("Pareti_H_Vano2"))
            Me.Pareti_L_Vano1 = Val(reader.ReadElementString("Pareti_L_Vano1"))
            Me.Pareti_L_Vano2 = Val(reader.ReadElementString("Pareti_L_Vano2"))
            Me.Balconi_L = Val(reader.ReadElementString("Balconi_L"))
            ' Eight interleaved pairs, Balconi then LBalconi per index, both names repeating,
            ' matching the loop in WriteXml.
            For i = 0 To 7
                Balconi(i) = reader.ReadElementString("Balconi")
                LBalconi(i) = Val(reader.ReadElementString("LBalconi"))
            Next
            Me.Millesimi = Val(reader.ReadElementString("Millesimi"))
            Me.RivestimentoPavimento = Val(reader.ReadElementString("RivestimentoPavimento"))
            Me.VersoPorta = Val(reader.ReadElementString("VersoPorta"))
            Me.DirezionePorta = Val(reader.ReadElementString("DirezionePorta"))
            Me.Porta_L = Val(reader.ReadElementString("Porta_L"))
            Me.Porta_H = Val(reader.ReadElementString("Porta_H"))
            Me.Serramento_CassonettoIsolato = reader.ReadElementString("Serramento_CassonettoIsolato")
            Me.Serramento_SottoFinestra = reader.ReadElementString("Serramento_SottoFinestra")
            Me.Serramento_SottoFinestra_S = Val(reader.ReadElementString("Serramento_SottoFinestra_S"))
            Me.Serramento_SottoFinestra_Struttura = Val(reader.ReadElementString("Serramento_SottoFinestra_Struttura"))
            Me.Serramento_SottoFinestra_Tipo = Val(reader.ReadElementString("Serramento_SottoFinestra_Tipo"))
            Me.Serramento_SottoFinestra_U = Val(reader.ReadElementString("Serramento_SottoFinestra_U"))
            Me.Serramento_SottoFinestra_Y = Val(reader.ReadElementString("Serramento_SottoFinestra_Y"))
            Me.Serramento_Tende = reader.ReadElementString("Serramento_Tende")
            Me.Pav_interno = reader.ReadElementString("Pav_interno")
            Me.Pav_Sup_interno = Val(reader.ReadElementString("Pav_Sup_interno"))
            Me.Pav_interno_Perimetro = Val(reader.ReadElementString("Pav_interno_Perimetro"))
            ' The element names Sup_interno and Sup_Sup_interno carry the Sof_ properties; they
            ' must stay spelled as WriteXml writes them or saved files stop matching.
            Me.Sof_interno = reader.ReadElementString("Sup_interno")
            Me.Sof_Sup_interno = Val(reader.ReadElementString("Sup_Sup_interno"))
            Me.Sof_interno_Perimetro = Val(reader.ReadElementString("Sof_interno_Perimetro"))
            Me.Parete_EC = reader.ReadElementString("Parete_EC")
            Me.Parete_L_EC = Val(reader.ReadElementString("Parete_L_EC"))
            Me.Parete_H_EC = Val(reader.ReadElementString("Parete_H_EC"))
            Me.Pareti_Sup_EC = Val(reader.ReadElementString("Pareti_Sup_EC"))
            Me.IG_Ponti_AngoliInterni = Val(reader.ReadElementString("IG_Ponti_AngoliInterni"))
            Me.IG_Ponti_AngoliEsterni = Val(reader.ReadElementString("IG_Ponti_AngoliEsterni"))
            Me.IG_Ponti_Gruppo = reader.ReadElementString("IG_Ponti_Gruppo")
            Me.IG_Ponti_PareteInterna = Val(reader.ReadElementString("IG_Ponti_PareteInterna"))
            Me.IG_Ponti_Pavimenti = Val(reader.ReadElementString("IG_Ponti_Pavimenti"))
            Me.IG_Ponti_Pilastri = Val(reader.ReadElementString("IG_Ponti_Pilastri"))
            Me.Immagine = reader.ReadElementString("Immagine")
            Me.FileImmagine = reader.ReadElementString("FileImmagine")
            ' Everything from Foglio to Classificazione is one optional block keyed on its first
            ' element; when Foglio is absent all 25 members keep their previous values.
            If reader.Name = "Foglio" Then
                Me.Foglio = reader.ReadElementString("Foglio")
                Me.Particella = reader.ReadElementString("Particella")
                Me.Subalterno = reader.ReadElementString("Subalterno")
                Me.Sezione = reader.ReadElementString("Sezione")
                Me.Piano = reader.ReadElementString("Piano")
                Me.IDProprietario = Val(reader.ReadElementString("IDProprietario"))
                Me.IDCertificatore = Val(reader.ReadElementString("IDCertificatore"))
                Me.Indirizzo = reader.ReadElementString("Indirizzo")
                Me.Civico = reader.ReadElementString("Civico")
                Me.Interno = reader.ReadElementString("Interno")
                Me.Comune = reader.ReadElementString("Comune")
                Me.Provincia = reader.ReadElementString("Provincia")
                Me.Regione = reader.ReadElementString("Regione")
                Me.NumCertificato = reader.ReadElementString("NumCertificato")
                Me.Ill_Potenza = Val(reader.ReadElementString("Ill_Potenza"))
                Me.Ill_TipoIlluminamento = Val(reader.ReadElementString("Ill_TipoIlluminamento"))
                Me.Ill_TipoSisControlloLuce = Val(reader.ReadElementString("Ill_TipoSisControlloLuce"))
                Me.Ill_TipoSisControlloPres = Val(reader.ReadElementString("Ill_TipoSisControlloPres"))
                Me.Ill_TipoVetro = Val(reader.ReadElementString("Ill_TipoVetro"))
                Me.Ill_FAttoreIllumCostante = Val(reader.ReadElementString("Ill_FAttoreIllumCostante"))
                Me.Ill_TipoLampada = Val(reader.ReadElementString("Ill_TipoLampada"))
                Me.Ill_chkAccensioneContemporanea = reader.ReadElementString("Ill_chkAccensioneContemporanea")
                Me.Ill_chkFattoreAssenza = reader.ReadElementString("Ill_chkFattoreAssenza")
                Me.Ill_fattoreAssenza = Val(reader.ReadElementString("Ill_fattoreAssenza"))
                ' Val gives a Double that is narrowed to Byte; text outside 0 to 255 raises and is
                ' skipped.
                Me.Classificazione = Val(reader.ReadElementString("Classificazione"))
            End If
            ' Nested element with its own start and end tags; inside it Scala, AngoloNord and
            ' ImmagineSfondo are each optional, but the lineeTracciate wrapper is expected.
            If reader.Name = "IGSemplificato" Then
                reader.ReadStartElement("IGSemplificato")

                If reader.Name = "Scala" Then
                    ' Reads the dot-decimal text written by Str, e.g. " .5" for a scale of 0.5.
                    Me.scala = Val(reader.ReadElementString("Scala"))
                End If

                If reader.Name = "AngoloNord" Then
                    Me.angoloNord = Val(reader.ReadElementString("AngoloNord"))
                End If

                If reader.Name = "ImmagineSfondo" Then
                    Me.immaginePiantina = reader.ReadElementString("ImmagineSfondo")
                End If

                ' Unlike the three elements above, this wrapper is opened unconditionally, as
                ' WriteXml always writes it even when there are no lines.
                reader.ReadStartElement("lineeTracciate")
                ' Starts at zero so the loop below runs no times when the count element is
                ' missing.
                Dim numLineeTracciate As Integer = 0
                If reader.Name = "numLineeTracciate" Then
                    numLineeTracciate = Val(reader.ReadElementString("numLineeTracciate"))
                End If
                ' Each line element is named linea plus its index and holds key#ax#ay#bx#by, e.g.
                ' "k# 10# 20# 30#-5" gives key k with points (10, 20) and (30, -5); CInt accepts
                ' the leading spaces Str put before non-negative numbers.
                For i = 0 To numLineeTracciate - 1
                    ' An element with a different name is left unread and this index produces no
                    ' entry.
                    If reader.Name = "linea" + i.ToString Then
                        Dim strLinea As String = reader.ReadElementString("linea" + i.ToString)
                        ' The key is the text before the first #, so keys must not contain # for
                        ' the coordinates to sit in fields 1 to 4.
                        Dim tipo As String = strLinea.Split("#"c)(0)
                        Dim ax As Integer = CInt(strLinea.Split("#"c)(1))
                        Dim ay As Integer = CInt(strLinea.Split("#"c)(2))
                        Dim bx As Integer = CInt(strLinea.Split("#"c)(3))
                        Dim by As Integer = CInt(strLinea.Split("#"c)(4))

                        ' Bound 1 gives indexes 0 and 1, the two-point array each dictionary value
                        ' holds.
                        Dim points(1) As Point
                        points(0) = New Point(ax, ay)
                        points(1) = New Point(bx, by)

                        ' The dictionary is not cleared before reading, so entries already present
                        ' stay and a key seen again is ignored.
                        If Not Me.dictCoppiePunti.ContainsKey(tipo) Then
                            Me.dictCoppiePunti.Add(tipo, points)
                        End If

                    End If
                Next
                ' The first call closes lineeTracciate and the second closes IGSemplificato.
                reader.ReadEndElement()
                reader.ReadEndElement()
            End If

            ' From here on each element is read only if it is the current one, so files lacking
            ' any of them still load.
            If reader.Name = "IG_Ponti_Serramenti" Then
                Me.IG_Ponti_Serramenti = Val(reader.ReadElementString("IG_Ponti_Serramenti"))
            End If
            If reader.Name = "IG_Ponti_AngoliInterniColor" Then
                ' Colours travel as the signed 32-bit ARGB value, e.g. the default (0, 153, 0)
                ' with alpha 255 is &HFF009900, written as "-16738048"; Val gives that as a
                ' Double, narrowed to Integer for FromArgb, which restores the alpha as well.
                Me.IG_Ponti_AngoliInterni_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_AngoliInterniColor")))
            End If
            If reader.Name = "IG_Ponti_AngoliEsterniColor" Then
                Me.IG_Ponti_AngoliEsterni_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_AngoliEsterniColor")))
            End If
            If reader.Name = "IG_Ponti_PareteInternaColor" Then
                Me.IG_Ponti_PareteInterna_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_PareteInternaColor")))
            End If
            If reader.Name = "IG_Ponti_PavimentiColor" Then
                Me.IG_Ponti_Pavimenti_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_PavimentiColor")))
            End If
            If reader.Name = "IG_Ponti_PilastriColor" Then
                Me.IG_Ponti_Pilastri_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_PilastriColor")))
            End If
            If reader.Name = "IG_Ponti_SerramentiColor" Then
                Me.IG_Ponti_Serramenti_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_SerramentiColor")))
            End If

            If reader.Name = "IG_Ponti_Serramenti_modo" Then
                ' Val gives a Double narrowed to Byte for the mode value.
                Me.IG_Ponti_Serramenti_modo = Val(reader.ReadElementString("IG_Ponti_Serramenti_modo"))
            End If

            If reader.Name = "IG_Ponti_Lucernari" Then
                Me.IG_Ponti_Lucernari = Val(reader.ReadElementString("IG_Ponti_Lucernari"))
            End If
            If reader.Name = "IG_Ponti_LucernariColor" Then
                Me.IG_Ponti_Lucernari_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_LucernariColor")))
            End If
            If reader.Name = "IG_Ponti_Lucernari_modo" Then
                Me.IG_Ponti_Lucernari_modo = Val(reader.ReadElementString("IG_Ponti_Lucernari_modo"))
            End If


            ' The list is replaced before the optional block, so a file without it leaves an empty
            ' list rather than rows from construction or an earlier read.
            Me.Wizard_struttureDisperdenti = New List(Of RigaTabellaGeometria)()
            If reader.Name = "Wizard_struttureDisperdenti" Then
                reader.ReadStartElement("Wizard_struttureDisperdenti")


                ' This first instance is never added; each pass of the loop creates its own row so
                ' the list holds distinct objects.
                Dim riga As New RigaTabellaGeometria()
                ' Rows continue while the current element is StruttDisp; the row's own ReadXml
                ' consumes the content inside the wrapper, and ReadEndElement then closes that
                ' wrapper.
                While reader.Name = "StruttDisp"
                    riga = New RigaTabellaGeometria()
                    reader.ReadStartElement("StruttDisp")
                    riga.ReadXml(reader)
                    reader.ReadEndElement()

                    Wizard_struttureDisperdenti.Add(riga)
                End While

                ' Closes Wizard_struttureDisperdenti once the reader reaches an element with
                ' another name.
                reader.ReadEndElement()
            End If

            ' Same pattern as the block above: fresh list first, filled only when the
            ' Wizard_serramenti block is present.
            Me.Wizard_serramenti = New List(Of RigaTabellaSerramenti)()
            If reader.Name = "Wizard_serramenti" Then
                reader.ReadStartElement("Wizard_serramenti")

                While reader.Name = "Serram"
                    ' Declared inside the loop, so every pass adds a separate row object.
                    Dim riga As New RigaTabellaSerramenti()
                    reader.ReadStartElement("Serram")
                    riga.ReadXml(reader)
                    reader.ReadEndElement()

                    Wizard_serramenti.Add(riga)

                End While
                ' Closes Wizard_serramenti after the last Serram wrapper.
                reader.ReadEndElement()
            End If

            ' The last four elements are optional, in the order WriteXml places them after the row
            ' lists.
            If reader.Name = "Serramento_Allineamento" Then
                Me.Serramento_Allineamento = Val(reader.ReadElementString("Serramento_Allineamento"))
            End If
            If reader.Name = "indiceParetePorta" Then
                Me.indiceParetePorta = Val(reader.ReadElementString("indiceParetePorta"))
            End If
            If reader.Name = "IG_Ponti_Soffitti" Then
                Me.IG_Ponti_Soffitti = Val(reader.ReadElementString("IG_Ponti_Soffitti"))
            End If
            If reader.Name = "IG_Ponti_SoffittiColor" Then
                Me.IG_Ponti_Soffitti_colore = Color.FromArgb(Val(reader.ReadElementString("IG_Ponti_SoffittiColor")))
            End If


            ' Closes the Wizard element, leaving the reader on the node after it.
            reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Writes one Wizard element whose children follow the order ReadXml expects; numbers pass
    ''' through Str, which always uses a dot and adds a leading space for non-negative values, e.g.
    ''' 1.5 becomes " 1.5" and -2 becomes "-2".
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' A statement that raises is skipped and writing continues with the next one.
        On Error Resume Next
        writer.WriteStartElement("Wizard")
        ' ColoreFinitura is written here and again after Serramento_AggettiH; ReadXml reads both
        ' copies in turn.
        writer.WriteElementString("ColoreFinitura", CType(ColoreFinitura, String))
        ' Only the short date of the local time is written, in the current culture's short date
        ' format.
        writer.WriteElementString("DatASopralluogo", DatASopralluogo.ToShortDateString)

        ' Each name carries both indexes, e.g. Serramento_Vetro_2_5 holds Serramento_LHN(2, 5).
        For i As Integer = 0 To 7
            For j As Integer = 0 To 7
                writer.WriteElementString(String.Format("Serramento_Vetro_{0}_{1}", i.ToString, j.ToString), Str(Serramento_LHN(i, j)))
            Next
        Next

        writer.WriteElementString("Serramento_Vetro", Str(Serramento_Vetro))
        writer.WriteElementString("Serramento_Telaio", Str(Serramento_Telaio))
        writer.WriteElementString("Serramento_Chiusura", Str(Serramento_Chiusura))
        ' Booleans are written through the implicit conversion to the text True or False, which
        ' ReadXml converts back.
        writer.WriteElementString("Serramento_Cassonetto", Serramento_Cassonetto)
        writer.WriteElementString("Serramento_AggettiH", Serramento_AggettiH)
        writer.WriteElementString("ColoreFinitura", Str(ColoreFinitura))
        writer.WriteElementString("Hnetta", Str(Hnetta))
        writer.WriteElementString("SupUtile", Str(SupUtile))
        ' Eight elements, all named L, in index order.
        For i = 0 To 7
            writer.WriteElementString("L", Str(L(i)))
        Next
        writer.WriteElementString("Pav_Esterno", Pav_Esterno)
        writer.WriteElementString("Pav_Sup_Esterno", Str(Pav_Sup_Esterno))
        writer.WriteElementString("Pav_Terreno", Pav_Terreno)
        writer.WriteElementString("Pav_Sup_Terreno", Str(Pav_Sup_Terreno))
        writer.WriteElementString("Pav_Garage", Pav_Garage)
        writer.WriteElementString("Pav_Sup_Garage", Str(Pav_Sup_Garage))
        writer.WriteElementString("Pav_Cantina", Pav_Cantina)
        writer.WriteElementString("Pav_Sup_Cantina", Str(Pav_Sup_Cantina))
        writer.WriteElementString("Sof_Esterno", Sof_Esterno)
        writer.WriteElementString("Sof_Sup_Esterno", Str(Sof_Sup_Esterno))
        writer.WriteElementString("Sof_SottoTetto", Sof_SottoTetto)
        writer.WriteElementString("Sof_Sup_SottoTetto", Str(Sof_Sup_SottoTetto))
        writer.WriteElementString("Pareti_Vano1", Pareti_Vano1)
        writer.WriteElementString("Pareti_Sup_Vano1", Str(Pareti_Sup_Vano1))
        writer.WriteElementString("Pareti_Vano2", Pareti_Vano2)
        writer.WriteElementString("Pareti_Sup_Vano2", Str(Pareti_Sup_Vano2))

        ' One group per index from 0 to 12, in the same order ReadXml reads them.
        For i = 0 To 12
            writer.WriteElementString("Tipo_Struttura_" + i.ToString, Str(Tipo_Struttura(i)))
            writer.WriteElementString("SottoTipo_Struttura_" + i.ToString, Str(SottoTipo_Struttura(i)))
            writer.WriteElementString("Spessore_Struttura_" + i.ToString, Str(Spessore_Struttura(i)))
            writer.WriteElementString("U_Struttura_" + i.ToString, Str(U_Struttura(i)))
            writer.WriteElementString("Y_Struttura_" + i.ToString, Str(Y_Struttura(i)))
            writer.WriteElementString("ID_Struttura_" + i.ToString, Str(ID_Struttura(i)))
            ' The name element is written for every index, so ReadXml finds a nome-prefixed
            ' element at the end of each group.
            writer.WriteElementString("nome_Struttura_" + i.ToString, (Nome_Struttura(i)))
        Next
        writer.WriteElementString("ID_Zona", Str(ID_Zona))
        writer.WriteElementString("ID_Locale", Str(ID_Locale))
        writer.WriteElementString("Pav_Sup_Cantina_Perimetro", Str(Pav_Sup_Cantina_Perimetro))
        writer.WriteElementString("Pav_Sup_Esterno_Perimetro", Str(Pav_Sup_Esterno_Perimetro))
        writer.WriteElementString("Pav_Sup_Garage_Perimetro", Str(Pav_Sup_Garage_Perimetro))
        writer.WriteElementString("Pav_Sup_Terreno_Perimetro", Str(Pav_Sup_Terreno_Perimetro))
        writer.WriteElementString("Sof_Sup_Esterno_Perimetro", Str(Sof_Sup_Esterno_Perimetro))
        writer.WriteElementString("Sof_Sup_SottoTetto_Perimetro", Str(Sof_Sup_SottoTetto_Perimetro))
        writer.WriteElementString("Ponti_Serramenti", Str(Ponti_Serramenti))
        writer.WriteElementString("Ponti_Soffitto", Str(Ponti_Soffitto))
        writer.WriteElementString("Ponti_Pavimento", Str(Ponti_Pavimento))
        writer.WriteElementString("Ponti_Angoli", Str(Ponti_Angoli))
        ' Always written here, while ReadXml treats this four-element block as optional.
        writer.WriteElementString("Ponti_SerramentiU", Str(Ponti_Serramenti_U))
        writer.WriteElementString("Ponti_SoffittoU", Str(Ponti_Soffitto_U))
        writer.WriteElementString("Ponti_PavimentoU", Str(Ponti_Pavimento_U))
        writer.WriteElementString("Ponti_AngoliU", Str(Ponti_Angoli_U))
        writer.WriteElementString("Ponti_Serramenti_Locale", Str(Ponti_Serramenti_Locale))
        writer.WriteElementString("Ponti_Soffitto_Locale", Str(Ponti_Soffitto_Locale))
        writer.WriteElementString("Ponti_Pavimento_Locale", Str(Ponti_Pavimento_Locale))
        writer.WriteElementString("Ponti_Angoli_Locale", Str(Ponti_Angoli_Locale))
        writer.WriteElementString("Pareti_H_Vano1", Str(Pareti_H_Vano1))
        writer.WriteElementString("Pareti_H_Vano2", Str(Pareti_H_Vano2))
        writer.WriteElementString("Pareti_L_Vano1", Str(Pareti_L_Vano1))
        writer.WriteElementString("Pareti_L_Vano2", Str(Pareti_L_Vano2))
        writer.WriteElementString("Balconi_L", Str(Balconi_L))
        ' Balconi and LBalconi alternate per index, eight pairs in all.
        For i = 0 To 7
            writer.WriteElementString("Balconi", Balconi(i))
            writer.WriteElementString("LBalconi", Str(LBalconi(i)))
        Next
        writer.WriteElementString("Millesimi", Str(Millesimi))
        writer.WriteElementString("RivestimentoPavimento", Str(RivestimentoPavimento))
        writer.WriteElementString("VersoPorta", Str(VersoPorta))
        writer.WriteElementString("DirezionePorta", Str(DirezionePorta))
        writer.WriteElementString("Porta_L", Str(Porta_L))
        writer.WriteElementString("Porta_H", Str(Porta_H))
        writer.WriteElementString("Serramento_CassonettoIsolato", Serramento_CassonettoIsolato)
        writer.WriteElementString("Serramento_SottoFinestra", Serramento_SottoFinestra)
        writer.WriteElementString("Serramento_SottoFinestra_S", Str(Serramento_SottoFinestra_S))
        writer.WriteElementString("Serramento_SottoFinestra_Struttura", Str(Serramento_SottoFinestra_Struttura))
        writer.WriteElementString("Serramento_SottoFinestra_Tipo", Str(Serramento_SottoFinestra_Tipo))
        writer.WriteElementString("Serramento_SottoFinestra_U", Str(Serramento_SottoFinestra_U))
        writer.WriteElementString("Serramento_SottoFinestra_Y", Str(Serramento_SottoFinestra_Y))
        writer.WriteElementString("Serramento_Tende", Serramento_Tende)
        writer.WriteElementString("Pav_interno", Pav_interno)
        writer.WriteElementString("Pav_Sup_interno", Str(Pav_Sup_interno))
        writer.WriteElementString("Pav_interno_Perimetro", Str(Pav_interno_Perimetro))
        ' Sof_interno and Sof_Sup_interno are stored under the names Sup_interno and
        ' Sup_Sup_interno, which is where ReadXml looks for them.
        writer.WriteElementString("Sup_interno", Str(Sof_interno))
        writer.WriteElementString("Sup_Sup_interno", Str(Sof_Sup_interno))
        writer.WriteElementString("Sof_interno_Perimetro", Str(Sof_interno_Perimetro))
        writer.WriteElementString("Parete_EC", Parete_EC)
        writer.WriteElementString("Parete_L_EC", Str(Parete_L_EC))
        writer.WriteElementString("Parete_H_EC", Str(Parete_H_EC))
        writer.WriteElementString("Pareti_Sup_EC", Str(Pareti_Sup_EC))


        writer.WriteElementString("IG_Ponti_AngoliInterni", Str(IG_Ponti_AngoliInterni))
        writer.WriteElementString("IG_Ponti_AngoliEsterni", Str(IG_Ponti_AngoliEsterni))
        writer.WriteElementString("IG_Ponti_Gruppo", IG_Ponti_Gruppo)
        writer.WriteElementString("IG_Ponti_PareteInterna", Str(IG_Ponti_PareteInterna))
        writer.WriteElementString("IG_Ponti_Pavimenti", Str(IG_Ponti_Pavimenti))
        writer.WriteElementString("IG_Ponti_Pilastri", Str(IG_Ponti_Pilastri))

        writer.WriteElementString("Immagine", Immagine)

        writer.WriteElementString("FileImmagine", FileImmagine)
        ' The Foglio block is always written here; ReadXml reads it only when Foglio is the
        ' current element.
        writer.WriteElementString("Foglio", Foglio)
        writer.WriteElementString("Particella", Particella)
        writer.WriteElementString("Subalterno", Subalterno)
        writer.WriteElementString("Sezione", Sezione)
        writer.WriteElementString("Piano", Piano)
        writer.WriteElementString("IDProprietario", Str(IDProprietario))
        writer.WriteElementString("IDCertificatore", Str(IDCertificatore))
        writer.WriteElementString("Indirizzo", Indirizzo)
        writer.WriteElementString("Civico", Civico)
        writer.WriteElementString("Interno", Interno)
        writer.WriteElementString("Comune", Comune)
        writer.WriteElementString("Provincia", Provincia)
        writer.WriteElementString("Regione", Regione)
        writer.WriteElementString("NumCertificato", NumCertificato)
        writer.WriteElementString("Ill_Potenza", Str(Ill_Potenza))
        writer.WriteElementString("Ill_TipoIlluminamento", Str(Ill_TipoIlluminamento))
        writer.WriteElementString("Ill_TipoSisControlloLuce", Str(Ill_TipoSisControlloLuce))
        writer.WriteElementString("Ill_TipoSisControlloPres", Str(Ill_TipoSisControlloPres))
        writer.WriteElementString("Ill_TipoVetro", Str(Ill_TipoVetro))
        writer.WriteElementString("Ill_FAttoreIllumCostante", Str(Ill_FAttoreIllumCostante))
        writer.WriteElementString("Ill_TipoLampada", Str(Ill_TipoLampada))
        writer.WriteElementString("Ill_chkAccensioneContemporanea", Str(Ill_chkAccensioneContemporanea))
        writer.WriteElementString("Ill_chkFattoreAssenza", Str(Ill_chkFattoreAssenza))
        writer.WriteElementString("Ill_fattoreAssenza", Str(Ill_fattoreAssenza))
        ' Classificazione goes through Val rather than Str, so its text has no leading space; Val
        ' on the reading side accepts either form.
        writer.WriteElementString("Classificazione", Val(Classificazione))

        ' Nested element holding scale, north angle, background image and the traced lines, in the
        ' order and nesting ReadXml expects.
        writer.WriteStartElement("IGSemplificato")
        writer.WriteElementString("Scala", Str(Me.scala))
        writer.WriteElementString("AngoloNord", Str(Me.angoloNord))
        writer.WriteElementString("ImmagineSfondo", Me.immaginePiantina)

        writer.WriteStartElement("lineeTracciate")
        ' Supplies the index in each linea element name, from 0 up to the count minus one.
        Dim contatore As Integer = 0
        ' The count precedes the lines so ReadXml knows how many linea elements to look for.
        writer.WriteElementString("numLineeTracciate", Str(Me.dictCoppiePunti.Count))
        For Each kvp As KeyValuePair(Of String, Point()) In Me.dictCoppiePunti
            ' Only indexes 0 and 1 of each value are written, so every array must hold at least
            ' two points; key k with points (10, 20) and (30, -5) becomes "k# 10# 20# 30#-5".
            writer.WriteElementString("linea" + contatore.ToString, kvp.Key + "#" + Str(kvp.Value(0).X) + "#" + Str(kvp.Value(0).Y) + "#" + Str(kvp.Value(1).X) + "#" + Str(kvp.Value(1).Y))
            contatore += 1
        Next
        ' Closes lineeTracciate; the next call closes IGSemplificato.
        writer.WriteEndElement()

        writer.WriteEndElement()

        writer.WriteElementString("IG_Ponti_Serramenti", Str(IG_Ponti_Serramenti))
        ' ToArgb packs alpha and the three channels into one signed Integer, which Str writes and
        ' ReadXml feeds back to FromArgb.
        writer.WriteElementString("IG_Ponti_AngoliInterniColor", Str(IG_Ponti_AngoliInterni_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_AngoliEsterniColor", Str(IG_Ponti_AngoliEsterni_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_PareteInternaColor", Str(IG_Ponti_PareteInterna_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_PavimentiColor", Str(IG_Ponti_Pavimenti_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_PilastriColor", Str(IG_Ponti_Pilastri_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_SerramentiColor", Str(IG_Ponti_Serramenti_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_Serramenti_modo", Str(IG_Ponti_Serramenti_modo))

        writer.WriteElementString("IG_Ponti_Lucernari", Str(IG_Ponti_Lucernari))
        writer.WriteElementString("IG_Ponti_LucernariColor", Str(IG_Ponti_Lucernari_colore.ToArgb))
        writer.WriteElementString("IG_Ponti_Lucernari_modo", Str(IG_Ponti_Lucernari_modo))

        ' Written only when the list has rows; when the block is absent ReadXml leaves an empty
        ' list, so an empty list reads back as empty.
        If Me.Wizard_struttureDisperdenti.Count > 0 Then
            writer.WriteStartElement("Wizard_struttureDisperdenti")
            For idx As Integer = 0 To Me.Wizard_struttureDisperdenti.Count - 1
                writer.WriteStartElement("StruttDisp")
                ' Each row writes its own content inside the StruttDisp wrapper, which ReadXml
                ' opens and closes around the row's ReadXml.
                Me.Wizard_struttureDisperdenti(idx).WriteXml(writer)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If

        If Me.Wizard_serramenti.Count > 0 Then
            writer.WriteStartElement("Wizard_serramenti")
            For idx As Integer = 0 To Me.Wizard_serramenti.Count - 1
                writer.WriteStartElement("Serram")
                ' Each window row writes its content inside a Serram wrapper, matching the loop in
                ' ReadXml.
                Me.Wizard_serramenti(idx).WriteXml(writer)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If

        ' These four trailing elements come after the row lists; ReadXml reads each only if it is
        ' the current element.
        writer.WriteElementString("Serramento_Allineamento", Str(Serramento_Allineamento))
        writer.WriteElementString("indiceParetePorta", Str(indiceParetePorta))
        writer.WriteElementString("IG_Ponti_Soffitti", Str(IG_Ponti_Soffitti))
        writer.WriteElementString("IG_Ponti_SoffittiColor", Str(IG_Ponti_Soffitti_colore.ToArgb))

        ' Closes the Wizard element opened at the start.
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Deep copy: the whole object graph, including arrays, the dictionary, the lists and their
    ''' rows, is serialized into a memory stream and deserialized into a new Wizard, so the copy
    ''' shares no mutable objects with the original. Constructors and property initializers do not
    ''' run for the copy; every value comes from the stream.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        On Error Resume Next
        Dim Stream As New IO.MemoryStream
        Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(Stream, Me)
        ' Rewinds to the start so Deserialize reads from the first byte that Serialize just wrote.
        Stream.Seek(0, SeekOrigin.Begin)
        ' Deserialize returns Object, narrowed to Wizard on assignment; if serializing or
        ' deserializing raises, the error is skipped and p can be Nothing, which is then returned.
        Dim p As Wizard = formatter.Deserialize(Stream)
        Stream.Close()
        Return p
    End Function
End Class
#End Region
