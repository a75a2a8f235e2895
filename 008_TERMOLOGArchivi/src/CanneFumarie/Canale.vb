' Canale describes one channel by shape, material, numeric dimensions and coefficients, four
' percentage values, two hydraulic diameters, a MarcaTipoModello record, a ResistenzaTermica
' object and a list of Accidentalita entries. It saves and loads itself as a Canale element
' through IXmlSerializable. ReadXml follows the element order WriteXml writes, accepts files
' without the percentage or hydraulic-diameter elements, and fills the Anagrafica, Strati and
' Accidentalità objects the constructor creates. Clone makes a deep copy through a BinaryFormatter
' round trip. Area and Perimetro are recomputed on each read from diametroIdraulicoInterno, and
' DiametroInStringa builds a display label from Forma, Diametro and Angolo.
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel

Namespace CanneFumarie
    <Serializable()>
    Public Class Canale
        Implements IXmlSerializable, ICloneable
        Private pNome As String
        Private pNote As String
        Private pDescrizione As String
        Private pImmagine As String
        Private pGUID As String


        Private pAnagrafica As MarcaTipoModello
        Public Enum E_FORMA
            <Description("Circolare")> CIRCOLARE
            <Description("Rettangolare")> RETTANGOLARE
            <Description("Ellittica")> ELLITTICA
        End Enum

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


        Private pForma As E_FORMA
        ''' <summary>
        ''' Backed by pFi, which neither ReadXml nor WriteXml touches, so the value survives Clone
        ''' but not an XML save and reload.
        ''' </summary>
        Public Property Fi As Double
            Get
                Return pFi
            End Get
            Set(value As Double)
                pFi = value
            End Set
        End Property
        Private pMateriale As E_MATERIALE
        Private pRt As Double
        Private pS As Double
        Private pR As Double
        Private pZ As Double
        Private pL As Double
        Private pH As Double

        Property Forma As E_FORMA
            Get
                Return pForma
            End Get
            Set(value As E_FORMA)
                pForma = value
            End Set
        End Property


        Property Materiale As E_MATERIALE
            Get
                Return pMateriale
            End Get
            Set(value As E_MATERIALE)
                pMateriale = value
            End Set
        End Property


        Property r As Double
            Get
                Return pR
            End Get
            Set(value As Double)
                pR = value
            End Set
        End Property

        Property Rt As Double
            Get
                Return pRt
            End Get
            Set(value As Double)
                pRt = value
            End Set
        End Property


        Property Z As Double
            Get
                Return pZ
            End Get
            Set(value As Double)
                pZ = value
            End Set
        End Property

        Property L As Double
            Get
                Return pL
            End Get
            Set(value As Double)
                pL = value
            End Set
        End Property

        Property S As Double
            Get
                Return pS
            End Get
            Set(value As Double)
                pS = value
            End Set
        End Property

        Property H As Double
            Get
                Return pH
            End Get
            Set(value As Double)
                pH = value
            End Set
        End Property


        Private pFi As Double
        Private pArea As Double
        Private pPerimetro As Double
        Property GUID As String
            Get
                Return pGUID
            End Get
            Set(value As String)
                pGUID = value
            End Set
        End Property
        Property Immagine As String
            Get
                Return pImmagine
            End Get
            Set(value As String)
                pImmagine = value
            End Set
        End Property

        Property Descrizione As String
            Get
                Return pDescrizione
            End Get
            Set(value As String)
                pDescrizione = value
            End Set
        End Property

        Property Nome As String
            Get
                Return pNome
            End Get
            Set(value As String)
                pNome = value
            End Set
        End Property


        Property Note As String
            Get
                Return pNote
            End Get
            Set(value As String)
                pNote = value
            End Set
        End Property


        Property Anagrafica As MarcaTipoModello
            Get
                Return pAnagrafica
            End Get
            Set(value As MarcaTipoModello)
                pAnagrafica = value
            End Set
        End Property

        ''' <summary>
        ''' Copies every field, including the GUID, so the clone has the same identity. Anagrafica,
        ''' Strati and each Accidentalita are duplicated rather than shared with the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ms As New MemoryStream
            Dim bFormatter As New BinaryFormatter
            bFormatter.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            Dim objClonato As Canale = bFormatter.Deserialize(ms)
            ms.Close()
            Return objClonato
        End Function

        ''' <summary>
        ''' Anagrafica, Strati and the list must exist before ReadXml runs, because it calls ReadXml
        ''' on them or appends to them instead of creating new ones.
        ''' </summary>
        Public Sub New()
            pGUID = System.Guid.NewGuid.ToString
            pNome = "Nuovo canale"
            pDescrizione = ""
            pImmagine = ""
            pNote = ""
            Forma = E_FORMA.CIRCOLARE
            Materiale = E_MATERIALE.ACCIAIO_SALDATO
            Accidentalità = New List(Of Accidentalita)

            Diametro = 80
            S = 0
            Rt = 0
            r = 1
            Anagrafica = New MarcaTipoModello
            Strati = New ResistenzaTermica
            ' These defaults apply only to new objects; ReadXml sets PercCentrale to 0 for files
            ' that lack the percentage block.
            CalcoloAutomaticoR = True
            PercCentrale = 100

        End Sub

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' Each failing read is skipped, so a malformed file yields a partly filled Canale
            ' instead of an exception.
            On Error Resume Next
            If reader.Name = "Canale" Then
                reader.ReadStartElement("Canale")
                pNome = reader.ReadElementString("Nome")
                pDescrizione = reader.ReadElementString("Descrizione")
                pImmagine = reader.ReadElementString("Immagine")
                pGUID = reader.ReadElementString("GUID")
                Note = reader.ReadElementString("Note")
                Anagrafica.ReadXml(reader)
                Forma = reader.ReadElementString("Forma")
                Materiale = reader.ReadElementString("Materiale")
                ' Val gives 0 for an element whose text is empty. A read that fails because the
                ' element is missing or out of order leaves the property at its current value.
                r = Val(reader.ReadElementString("r"))
                L = Val(reader.ReadElementString("L"))
                H = Val(reader.ReadElementString("H"))
                Rt = Val(reader.ReadElementString("Rt"))
                S = Val(reader.ReadElementString("S"))
                Z = Val(reader.ReadElementString("Z"))
                Sp = Val(reader.ReadElementString("Sp"))
                Pressione = Val(reader.ReadElementString("Pressione"))
                Diametro = Val(reader.ReadElementString("Diametro"))
                Angolo = Val(reader.ReadElementString("Angolo"))
                ' The whole block is read only when PercCentrale comes next. Files without the
                ' block get all four values set to 0, not the constructor's PercCentrale of 100.
                If reader.Name = "PercCentrale" Then
                    PercCentrale = Val(reader.ReadElementString("PercCentrale"))
                    PercZR = Val(reader.ReadElementString("PercZR"))
                    PercZNC = Val(reader.ReadElementString("PercZNC"))
                    PercEsterno = Val(reader.ReadElementString("PercEsterno"))
                Else
                    PercCentrale = 0
                    PercZR = 0
                    PercZNC = 0
                    PercEsterno = 0
                End If
                ' CalcoloAutomaticoR is stored as True or False text. If the hydraulic diameters
                ' that follow are absent, they keep their current values (0 on a new instance),
                ' which makes Area and Perimetro 0.
                CalcoloAutomaticoR = reader.ReadElementString("CalcoloAutomaticoR")
                If reader.Name = "diametroIdraulicoInterno" Then
                    ' These two values use VB's implicit conversions rather than Str and Val, so
                    ' the decimal separator written and read depends on the machine's culture.
                    diametroIdraulicoInterno = reader.ReadElementString("diametroIdraulicoInterno")
                    diametroIdraulicoEsterno = reader.ReadElementString("diametroIdraulicoEsterno")
                End If
                Anagrafica.ReadXml(reader)
                Strati.ReadXml(reader)
                ' Here Perdite is read unconditionally, unlike in DatiAmbiente. Entries are
                ' appended for as long as the reader stays on PerditaDiCarico elements.
                reader.ReadStartElement("Perdite")
                Do
                    If reader.Name <> "PerditaDiCarico" Then Exit Do
                    Dim act As Accidentalita = New Accidentalita
                    act.ReadXml(reader)
                    Accidentalità.Add(act)
                Loop
                ' An empty list is written as a self-closing Perdite element with no end tag,
                ' which leaves the reader already on the Canale end tag. These two checks consume
                ' only end tags that are actually present.
                If reader.Name = "Perdite" Then
                    reader.ReadEndElement()
                End If

                If reader.Name = "Canale" Then
                    reader.ReadEndElement()
                End If


            End If

        End Sub

        ''' <summary>
        ''' The order written here is the order ReadXml reads, with Anagrafica, Strati and the
        ''' Perdite list after all the scalar elements.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Canale")
            writer.WriteElementString("Nome", pNome)
            writer.WriteElementString("Descrizione", pDescrizione)
            writer.WriteElementString("Immagine", pImmagine)
            writer.WriteElementString("GUID", pGUID)
            writer.WriteElementString("Note", pNote)
            ' Forma and Materiale are written as their underlying integers, so reordering the
            ' members of E_FORMA or E_MATERIALE changes what saved files mean.
            writer.WriteElementString("Forma", Forma)
            writer.WriteElementString("Materiale", Materiale)
            writer.WriteElementString("r", Str(r))
            writer.WriteElementString("L", Str(L))
            writer.WriteElementString("H", Str(H))
            writer.WriteElementString("Rt", Str(Rt))
            writer.WriteElementString("S", Str(S))
            writer.WriteElementString("Z", Str(Z))
            writer.WriteElementString("Sp", Str(Sp))
            writer.WriteElementString("Pressione", Str(Pressione))
            writer.WriteElementString("Diametro", Str(Diametro))
            writer.WriteElementString("Angolo", Str(Angolo))
            writer.WriteElementString("PercCentrale", Str(PercCentrale))
            writer.WriteElementString("PercZR", Str(PercZR))
            writer.WriteElementString("PercZNC", Str(PercZNC))
            writer.WriteElementString("PercEsterno", Str(PercEsterno))
            writer.WriteElementString("CalcoloAutomaticoR", CalcoloAutomaticoR)
            writer.WriteElementString("diametroIdraulicoInterno", diametroIdraulicoInterno)
            writer.WriteElementString("diametroIdraulicoEsterno", diametroIdraulicoEsterno)

            Anagrafica.WriteXml(writer)
            Strati.WriteXml(writer)
            writer.WriteStartElement("Perdite")
            For i = 0 To Accidentalità.Count - 1
                Accidentalità(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()


        End Sub

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Property Accidentalità As List(Of Accidentalita)
        ''' <summary>
        ''' These four values are saved and loaded as a group; ReadXml checks only for PercCentrale
        ''' before reading all four.
        ''' </summary>
        Property PercCentrale As Double
        Property PercZR As Double
        Property PercZNC As Double
        Property PercEsterno As Double
        Property diametroIdraulicoInterno As Double
        Property diametroIdraulicoEsterno As Double

        ''' <summary>
        ''' Although this is a public field rather than a property, it is still saved, loaded and
        ''' copied by Clone like the other values.
        ''' </summary>
        Public CalcoloAutomaticoR As Boolean
        Property Strati As ResistenzaTermica

        ''' <summary>
        ''' For RETTANGOLARE, Diametro and Angolo are shown as the two sides with no decimals; for
        ''' example, 200 and 150 give "Rettangolare 200x150 mm". Other shapes show Diametro with
        ''' default formatting, so a new channel gives "Circolare Ø=80 mm".
        ''' </summary>
        Public ReadOnly Property DiametroInStringa As String
            Get

                If Forma = E_FORMA.RETTANGOLARE Then
                    Dim msg As String = "{0} {1}x{2} mm"
                    msg = String.Format(msg, StrConv(Forma.ToString, VbStrConv.ProperCase), Diametro.ToString("N0"), Angolo.ToString("N0"))
                    Return msg
                Else
                    Dim msg As String = "{0} Ø={1} mm"
                    msg = String.Format(msg, StrConv(Forma.ToString, VbStrConv.ProperCase), Diametro.ToString)
                    Return msg
                End If
            End Get
        End Property

        Property Diametro As Double
        Property Angolo As Double
        Property Sp As Double
        Property Pressione As Double
        ''' <summary>
        ''' Dividing by 2000 turns a diameter in millimetres into a radius in metres; for example,
        ''' 80 gives π × 0.04² ≈ 0.005027 m².
        ''' </summary>
        ReadOnly Property Area As Double
            Get
                Return Math.PI * ((Me.diametroIdraulicoInterno / 2000) ^ 2)
            End Get
        End Property
        ''' <summary>
        ''' Dividing by 1000 turns the millimetre diameter into metres; for example, 80 gives π ×
        ''' 0.08 ≈ 0.2513 m.
        ''' </summary>
        ReadOnly Property Perimetro As Double
            Get
                Return Math.PI * (Me.diametroIdraulicoInterno / 1000)
            End Get
        End Property
    End Class


End Namespace
