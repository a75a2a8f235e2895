' Models a column with a name, GUID, length, attach abscissa, diameter, an above/below flag, two
' Csi coefficients and a delta T, plus a list of emitters and a results object; a second class is
' a list of such columns. Calcola runs from the column list to each column and on to its emitters
' with the same supply temperature, delta T and available pressure. GetHMax sums the emitters'
' left pipe lengths per column and takes the largest sum over the columns. WriteXml writes the
' scalar fields and then delegates to the emitter list; ReadXml reads them back by position, so
' the two orders are bound together.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Contabilizzazione.LetturaContatoreCalore
Imports RensaTra
Namespace Contabilizzazione
    <Serializable(), XmlRoot("Montante")> _
    Public Class Montante
        Implements ICloneable
        Private _Nome As String
        Private _GUID As String
        Private _L As Double
        Private _AscissaAttacco As Double
        Private _DeltaT As Double
        Private _CsiRadiatore As Double
        Private _CsiTubo As Double
        Private _Terminali As TerminaliEmissione
        Private _Diametro As String
        Private _Sopra As Boolean
        Private _Risultati As RisultatiTermoregolazione

        ''' <summary>
        ''' The x1…x11 names apply only under XmlSerializer; ReadXml/WriteXml use other element
        ''' names.
        ''' </summary>
        <XmlAttribute("x1")> Public Property Nome() As String
            Get
                Return _Nome
            End Get
            Set(value As String)
                _Nome = value
            End Set
        End Property
        <XmlAttribute("x2")> Public Property GUID() As String
            Get
                Return _GUID
            End Get
            Set(ByVal Value As String)
                _GUID = Value
            End Set
        End Property
        <XmlAttribute("x3")> Public Property L() As Double
            Get
                Return _L
            End Get
            Set(value As Double)
                _L = value
            End Set
        End Property
        <XmlAttribute("x4")> Public Property AscissaAttacco() As Double
            Get
                Return _AscissaAttacco
            End Get
            Set(value As Double)
                _AscissaAttacco = value
            End Set
        End Property
        <XmlAttribute("x5")> Public Property DeltaT() As Double
            Get
                Return _DeltaT
            End Get
            Set(value As Double)
                _DeltaT = value
            End Set
        End Property

        <XmlAttribute("x6")> Public Property CsiRadiatore() As Double
            Get
                Return _CsiRadiatore
            End Get
            Set(value As Double)
                _CsiRadiatore = value
            End Set
        End Property
        <XmlAttribute("x7")> Public Property CsiTubo() As Double
            Get
                Return _CsiTubo
            End Get
            Set(value As Double)
                _CsiTubo = value
            End Set
        End Property
        ''' <summary>
        ''' Under XmlSerializer the emitters are written inside an x8 wrapper with one x element
        ''' each.
        ''' </summary>
        <XmlArray("x8")> <XmlArrayItem("x")>
        Public Property Terminali As TerminaliEmissione
            Get
                Return _Terminali
            End Get
            Set(value As TerminaliEmissione)
                _Terminali = value
            End Set
        End Property
        <XmlAttribute("x9")> Public Property Diametro() As String
            Get
                Return _Diametro
            End Get
            Set(value As String)
                _Diametro = value
            End Set
        End Property
        <XmlAttribute("x10")> Public Property Sopra() As Boolean
            Get
                Return _Sopra
            End Get
            Set(value As Boolean)
                _Sopra = value
            End Set
        End Property

        ''' <summary>
        ''' Results are neither written by WriteXml nor read by ReadXml; after a manual round trip a
        ''' column holds the empty instance from New.
        ''' </summary>
        <XmlElement("x11")> Public Property Risultati() As RisultatiTermoregolazione
            Get
                Return _Risultati
            End Get
            Set(value As RisultatiTermoregolazione)
                _Risultati = value
            End Set
        End Property

        ''' <summary>
        ''' ReadElementString() without a name takes whatever element comes next, so values are
        ''' assigned by position and element names are ignored. For example, the element written as
        ''' "Lunghezza" lands in L and "Csi" lands in CsiRadiatore. Any change to WriteXml's order
        ''' must be mirrored here.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Montante" Then
                reader.ReadStartElement("Montante")
                Me.Nome = reader.ReadElementString()
                Me.GUID = reader.ReadElementString()
                L = Val(reader.ReadElementString())
                AscissaAttacco = Val(reader.ReadElementString())
                Sopra = CBool(reader.ReadElementString())
                Diametro = reader.ReadElementString()
                CsiRadiatore = Val(reader.ReadElementString())
                CsiTubo = Val(reader.ReadElementString())
                DeltaT = Val(reader.ReadElementString())
                ' Reads into the emitter list created by New, appending to what it already holds.
                ' If Terminali were Nothing, the error would be suppressed and no emitters read.
                Terminali.ReadXml(reader)
                ' The end tag is consumed only if the reader is on it.
                If reader.Name = "Montante" Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Montante")
            writer.WriteElementString("Nome", Nome)
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("Lunghezza", Str(L))
            writer.WriteElementString("AscissaAttacco", Str(AscissaAttacco))
            ' Sopra becomes "True" or "False" through implicit conversion, which CBool reads back.
            writer.WriteElementString("Sopra", Sopra)
            writer.WriteElementString("Diametro", Me.Diametro)
            writer.WriteElementString("Csi", Str(CsiRadiatore))
            writer.WriteElementString("CsiTubo", Str(CsiTubo))
            writer.WriteElementString("DeltaT", Str(DeltaT))
            Terminali.WriteXml(writer)
            writer.WriteEndElement()
        End Sub
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Serializzatore.Serializzatore.Clone(Me, GetType(TERMOLOG.Archivi.Contabilizzazione.Montante))
        End Function
        ''' <summary>
        ''' Sums LunghezzaTuboSx over all emitters; no emitters gives 0. Emitters with 1.2 and 0.8
        ''' give 2.0.
        ''' </summary>
        Public Function GetHMax() As Double
            Dim D As Double
            Dim te As TerminaleEmissione
            For Each te In Terminali
                D += te.LunghezzaTuboSx
            Next
            Return D
        End Function

        ''' <summary>
        ''' Uses the deltaT argument, not this column's DeltaT property, and leaves all the work to
        ''' the emitter list.
        ''' </summary>
        Public Sub Calcola(TMandata As Double, deltaT As Double, deltaPDisp As Double)
            Terminali.Calcola(TMandata, deltaT, deltaPDisp)
        End Sub
        ''' <summary>
        ''' Renews the column's GUID and then each emitter's; errors are suppressed, so a failing
        ''' emitter does not stop the rest.
        ''' </summary>
        Public Sub CambiaGUID()
            On Error Resume Next
            GUID = System.Guid.NewGuid().ToString()
            For i As Integer = 0 To Terminali.Count - 1
                Terminali.Item(i).CambiaGUID()
            Next
        End Sub
        ''' <summary>
        ''' Defaults for a new column; the emitter list and results are created here so that ReadXml
        ''' and Calcola have objects to work on.
        ''' </summary>
        Public Sub New()
            Nome = "Colonna"
            GUID = System.Guid.NewGuid.ToString()
            Terminali = New TerminaliEmissione
            AscissaAttacco = 4
            L = 4
            ' Chr(34) is the double quote, giving the text 1/2".
            Diametro = "1/2" & Chr(34)
            CsiRadiatore = 10
            CsiTubo = 4
            DeltaT = 10
            Risultati = New RisultatiTermoregolazione
        End Sub
    End Class

    <Serializable(), XmlRoot("Montanti")> _
        Public Class Montanti
        Inherits System.Collections.Generic.List(Of Montante)
        Implements System.ICloneable

        ''' <summary>
        ''' The maximum starts at 0, so an empty list, or sums that are all negative, yield 0.
        ''' Columns with 2.0 and 3.5 yield 3.5.
        ''' </summary>
        Public Function GetHMax() As Double
            Dim D As Double
            For Each m As Montante In Me
                D = Math.Max(D, m.GetHMax)
            Next
            Return D
        End Function
        Public Sub Calcola(TMandata As Double, deltaT As Double, deltaPDisp As Double)
            ' An error escaping one column's Calcola resumes at Next, so the loop continues with
            ' the following column and earlier results are kept.
            On Error Resume Next
            For Each m As Montante In Me
                m.Calcola(TMandata, deltaT, deltaPDisp)
            Next
        End Sub
        ''' <summary>
        ''' Same pattern as the reading list: appends one column per consecutive Montante element to
        ''' the existing contents.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Montanti" Then
                reader.ReadStartElement("Montanti")
                While reader.Name = "Montante"
                    Dim L As New Montante
                    L.ReadXml(reader)
                    Me.Add(L)
                End While
                If reader.Name = "Montanti" Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Montanti")
            For k As Integer = 0 To MyBase.Count - 1
                MyBase.Item(k).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Fills a new list with each column's Clone result, in the same order.
            Dim LL As New Montanti
            For Each l As Montante In Me
                LL.Add(l.Clone)
            Next
            Return LL
        End Function
    End Class
End Namespace
