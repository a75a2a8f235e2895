' Models a distribution made of Montanti, plus a list of distributions (Distribuzioni), with
' hand-written XML reading and writing, cloning, and calculation. Each of these operations fans
' out from the list to every distribution and then to its Montanti. The x1 to x8 names serve
' attribute-based XML serialization. ReadXml and WriteXml use named elements in a fixed order that
' the two must share.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel.ByteConverter
Imports RensaTra.Serializzatore


Namespace Contabilizzazione

    <Serializable()> <XmlRoot("Distribuzione")> Public Class Distribuzione
        Implements System.ICloneable


        <XmlAttribute("x1")> Public Property Nome As String
        <XmlAttribute("x2")> Public Property GUID As String
        <XmlAttribute("x3")> Public Property Diametro As String
        <XmlAttribute("x4")> Public Property DeltaPDisp As Double
        <XmlAttribute("x5")> Public Property DeltaT As Double
        <XmlAttribute("x6")> Public Property CsiTubo As Double
        <XmlArray("x7")> <XmlArrayItem("x")> Public Property Montanti As Montanti
        ''' <summary>
        ''' L is recomputed on every read as the sum of the Montanti's AscissaAttacco values, so it
        ''' is 0 when there are no Montanti.
        ''' </summary>
        Public ReadOnly Property L As Double
            Get
                Dim risultato As Double = 0
                For i = 0 To Montanti.Count - 1
                    risultato += Montanti(i).AscissaAttacco
                Next
                Return risultato
            End Get
        End Property
        ''' <summary>
        ''' Risultati is neither written by WriteXml nor read by ReadXml.
        ''' </summary>
        <XmlArray("x8")> <XmlArrayItem("x")> Public Property Risultati As List(Of RisultatiTermoregolazione)

        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If (reader.Name = "Distribuzione") Then
                reader.ReadStartElement("Distribuzione")
                ' If the node after the opening tag is an empty element, reading stops and the
                ' constructor defaults remain.
                If reader.IsEmptyElement Then
                    Exit Sub
                End If
                Nome = reader.ReadElementString()
                GUID = reader.ReadElementString()
                'Lunghezza non la legge perchè ricavata dai montanti
                Dim s = reader.ReadElementString()
                Diametro = reader.ReadElementString()
                ' Val reads a period as the decimal separator whatever the culture, matching Str
                ' in WriteXml.
                DeltaPDisp = CDbl(Val(reader.ReadElementString()))
                DeltaT = CDbl(Val(reader.ReadElementString()))
                CsiTubo = CDbl(Val(reader.ReadElementString()))
                Montanti.ReadXml(reader)
                If (reader.Name = "Distribuzione") Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Distribuzione")
            writer.WriteElementString("Nome", Nome)
            writer.WriteElementString("GUID", GUID)
            ' Str writes numbers with a period as decimal separator and a leading space for
            ' non-negative values, which Val ignores when reading.
            writer.WriteElementString("Lunghezza", Str(L))
            writer.WriteElementString("Diametro", Diametro)
            writer.WriteElementString("DeltaPDisp", Str(DeltaPDisp))
            writer.WriteElementString("DeltaT", Str(DeltaT))
            writer.WriteElementString("CsiTubo", Str(CsiTubo))
            Montanti.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Serializzatore.Clone(Me, GetType(Distribuzione))
        End Function

        ''' <summary>
        ''' Starts from 0, so the result is 0 with no Montanti and is never below 0.
        ''' </summary>
        Public Function GetHMax() As Double
            Dim risultato As Double
            For Each montante In Montanti
                risultato = Math.Max(risultato, montante.GetHMax())
            Next
            Return risultato
        End Function

        ''' <summary>
        ''' Gives this distribution and each of its Montanti a fresh GUID.
        ''' </summary>
        Public Sub CambiaGUID()
            On Error Resume Next
            GUID = System.Guid.NewGuid.ToString
            For i = 0 To Montanti.Count - 1
                Montanti(i).CambiaGUID()
            Next
        End Sub

        ''' <summary>
        ''' The deltaT parameter hides the DeltaT property here because names are case-insensitive.
        ''' So the caller's value is passed on, together with this instance's DeltaPDisp.
        ''' </summary>
        Public Sub Calcola(TMandata As Double, deltaT As Double)
            On Error Resume Next
            Montanti.Calcola(TMandata, deltaT, DeltaPDisp)
        End Sub

        Public Sub New()
            MyBase.New
            Nome = "Distribuzione di cantina"
            GUID = System.Guid.NewGuid.ToString
            Montanti = New Montanti
            ' Chr(34) is the double-quote character, so the default diameter text is 1".
            Diametro = "1" & Chr(34)
            DeltaPDisp = 900
            DeltaT = 10        'K
            CsiTubo = 4
            Risultati = New List(Of RisultatiTermoregolazione)
        End Sub

    End Class

    <Serializable()> <XmlRoot("Distribuzioni")> Public Class Distribuzioni
        Inherits List(Of Distribuzione)
        Implements System.ICloneable

        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If (reader.Name = "Distribuzioni") Then
                reader.ReadStartElement("Distribuzioni")
                ' Each Distribuzione.ReadXml consumes one element, so the loop ends at the first
                ' node with another name.
                While (reader.Name = "Distribuzione")
                    Dim distribuzione = New Distribuzione
                    distribuzione.ReadXml(reader)
                    Me.Add(distribuzione)
                End While
                If (reader.Name = "Distribuzioni") Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Distribuzioni")
            For i = 0 To Count - 1
                Item(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim risultato = New Distribuzioni
            For Each distribuzione In Me
                ' Each item is added as the result of its own Clone, not as the same object.
                risultato.Add(distribuzione.Clone)
            Next
            Return risultato
        End Function

        Public Sub Calcola(TMandata As Double, deltaT As Double)
            For Each distribuzione In Me
                distribuzione.Calcola(TMandata, deltaT)
            Next
        End Sub

        ''' <summary>
        ''' Starts from 0, so an empty list gives 0.
        ''' </summary>
        Public Function GetHMax() As Double
            Dim risultato As Double
            For Each distribuzione In Me
                risultato = Math.Max(risultato, distribuzione.GetHMax())
            Next
            Return risultato
        End Function

    End Class

End Namespace
