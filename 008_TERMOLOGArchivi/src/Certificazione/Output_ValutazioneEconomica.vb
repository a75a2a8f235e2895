' Holds the results of an economic evaluation over periods 0 to Periodo: per-period arrays,
' period-by-cost matrices, scalar results, and derived totals and payback time. SettaPeriodo sizes
' every per-period array to Periodo+1 zeroed entries and must run before any index is written, so
' ReadXml and Clone call it first. The matrices are sized separately from the number of costs.
' WriteXml and ReadXml share one layout: a header with Periodo and NrCosti, one Periodo_i element
' per period carrying only nonzero values, then trailing scalars. Errors in serialization, cloning
' and sizing are skipped through On Error Resume Next.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Certificazione
Public Class Output_ValutazioneEconomica
    Implements ICloneable
    Implements IXmlSerializable

    ''' <summary>
    ''' Only the scalars are set here. The arrays stay Nothing until SettaPeriodo or Clear runs, and
    ''' TotaleCosti and TotaleBenefici enumerate them without a null check.
    ''' </summary>
    Public Sub New()
        Me.Rr = 0
        Me.Periodo = 0
        Me.ValoreFinale = 0
        Me.IP = 0
        Me.TRatt = 0
    End Sub

    Public Property Rr As Double
    Public Property Periodo As Integer
    ''' <summary>
    ''' Indexed by period from 0 to Periodo, and sized by SettaPeriodo.
    ''' </summary>
    Public Rd() As Double
    Public fpv() As Double
    Public a() As Double

    ''' <summary>
    ''' Indexed as (period, cost). WriteXml takes the cost count from the second dimension of
    ''' ValoriAttualizzati and uses the same bounds for ValoriFinali.
    ''' </summary>
    Public ValoriAttualizzati(,) As Double
    Public ValoriFinali(,) As Double

    Public ValoreAttualeAnnuale() As Double
    Public EquivalenteAnnuale() As Double
    Public CostiAnnuali() As Double
    Public Benifici() As Double
    Public FlussiCassa() As Double
    Public FlussiCumulato() As Double
    Public Property ValoreFinale As Double
    Public Property IP As Double
    Public Property TRatt As Integer
    Public Property TRFuturo As Double
    Public Property CostoGlobaleAnnualizzato As Double

    ''' <summary>
    ''' Sums every entry from 0 to Periodo, so CostiAnnuali {100, 50, 50} gives 200.
    ''' </summary>
    ReadOnly Property TotaleCosti() As Double
        Get
            Dim res As Double
            res = 0
            For Each c As Double In CostiAnnuali
                res = res + c
            Next
            Return res
        End Get
    End Property

    ReadOnly Property TotaleBenefici() As Double
        Get
            Dim res As Double
            res = 0
            For Each c As Double In Benifici
                res = res + c
            Next
            Return res
        End Get
    End Property

    ''' <summary>
    ''' Reads the entry at the last period index, or 0 when the array was never allocated.
    ''' </summary>
    ReadOnly Property CostoGlobale() As Double
        Get
            If ValoreAttualeAnnuale Is Nothing Then Return 0
            Return Me.ValoreAttualeAnnuale(Me.Periodo)
        End Get
    End Property


    ''' <summary>
    ''' False when the cumulative array is missing or too short, so with 5 entries and TRatt = 5 the
    ''' result is False rather than an index error.
    ''' </summary>
    Public ReadOnly Property TempoRitornoRaggiunto As Boolean
        Get
            If Me.FlussiCumulato Is Nothing OrElse Me.FlussiCumulato.Count <= Me.TRatt Then Return False
            Return (Me.FlussiCumulato(Me.TRatt) >= 0)
        End Get
    End Property

    ''' <summary>
    ''' Returns TRatt unchanged when it is not positive or the cumulative flow at TRatt is still
    ''' negative.
    ''' </summary>
    ReadOnly Property TempoRitornoEsatto() As Double
        Get
            If Me.TRatt <= 0 OrElse Not Me.TempoRitornoRaggiunto() Then
                Return Me.TRatt
            End If

            ' With both FlussiCumulato(TRatt-1) and FlussiCumulato(TRatt) at zero, the formula
            ' below would be 0/0 and give NaN.
            If Me.FlussiCumulato(Me.TRatt) = 0 Then
                Return Me.TRatt
            End If

            ' Interpolates linearly where the cumulative flow crosses zero. For FlussiCumulato(2)
            ' = -30 and FlussiCumulato(3) = 10 with TRatt = 3, f = -30 / -40 = 0.75, and the
            ' result is 2.75.
            Dim f As Double = Me.FlussiCumulato(Me.TRatt - 1) / (Me.FlussiCumulato(Me.TRatt - 1) - Me.FlussiCumulato(Me.TRatt))
            Return (Me.TRatt - 1) + f

        End Get
    End Property

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any failing read is skipped, so the target keeps its previous value and parsing goes on
        ' with the next statement.
        On Error Resume Next
        ' Val reads the number in front of any text and always uses a period as the decimal mark,
        ' which matches the output of Str in WriteXml, including its leading space.
        Me.Rr = Val(reader.ReadElementString("Rr"))
        Me.Periodo = Val(reader.ReadElementString("Periodo"))
        ' The arrays must be resized before the loop so that indices 0 to Periodo exist and start
        ' at zero.
        Me.SettaPeriodo(Me.Periodo)
        Dim NrCosti As Integer = Val(reader.ReadElementString("NrCosti"))
        ' When NrCosti is 0, the matrices keep whatever allocation they already had.
        If NrCosti > 0 Then
            ReDim ValoriAttualizzati(Me.Periodo, NrCosti - 1)
            ReDim ValoriFinali(Me.Periodo, NrCosti - 1)
        End If
        For i As Integer = 0 To Me.Periodo
            ' Each element is read only when the reader is positioned on it, because WriteXml
            ' omits zeros. A missing value stays 0, and the checks must follow WriteXml's element
            ' order.
            If reader.Name = "Periodo_" & i Then
                reader.ReadStartElement("Periodo_" & i)
                If reader.Name = "Rd" Then Me.Rd(i) = Val(reader.ReadElementString("Rd"))
                If reader.Name = "fpv" Then Me.fpv(i) = Val(reader.ReadElementString("fpv"))
                If reader.Name = "a" Then Me.a(i) = Val(reader.ReadElementString("a"))
                For j As Integer = 0 To NrCosti - 1
                    If reader.Name = "ValoriAttualizzati_" & j Then Me.ValoriAttualizzati(i, j) = Val(reader.ReadElementString("ValoriAttualizzati_" & j))
                    If reader.Name = "ValoriFinali_" & j Then Me.ValoriFinali(i, j) = Val(reader.ReadElementString("ValoriFinali_" & j))
                Next
                If reader.Name = "ValoreAttualeAnnuale" Then Me.ValoreAttualeAnnuale(i) = Val(reader.ReadElementString("ValoreAttualeAnnuale"))
                If reader.Name = "EquivalenteAnnuale" Then Me.EquivalenteAnnuale(i) = Val(reader.ReadElementString("EquivalenteAnnuale"))
                If reader.Name = "CostiAnnuali" Then Me.CostiAnnuali(i) = Val(reader.ReadElementString("CostiAnnuali"))
                If reader.Name = "Benifici" Then Me.Benifici(i) = Val(reader.ReadElementString("Benifici"))
                If reader.Name = "FlussiCassa" Then Me.FlussiCassa(i) = Val(reader.ReadElementString("FlussiCassa"))
                If reader.Name = "FlussiCumulato" Then Me.FlussiCumulato(i) = Val(reader.ReadElementString("FlussiCumulato"))
                ' A period whose values are all zero is written as an empty element with no end
                ' tag, so the name and node-type check keeps the next element from being consumed.
                If reader.Name = "Periodo_" & i And reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        Next
        ' A VAN element, if present, is read and discarded so that the following scalars line up.
        If reader.Name = "VAN" Then reader.ReadElementString("VAN")
        If reader.Name = "ValoreFinale" Then Me.ValoreFinale = Val(reader.ReadElementString("ValoreFinale"))
        If reader.Name = "IP" Then Me.IP = Val(reader.ReadElementString("IP"))
        If reader.Name = "TRatt" Then Me.TRatt = Val(reader.ReadElementString("TRatt"))
        ' TRFuturo is optional because WriteXml writes it only when it is nonzero.
        If reader.Name = "TRFuturo" Then Me.TRFuturo = Val(reader.ReadElementString("TRFuturo"))
        If reader.Name = "CostoGlobaleAnnualizzato" Then Me.CostoGlobaleAnnualizzato = Val(reader.ReadElementString("CostoGlobaleAnnualizzato"))
    End Sub

    ''' <summary>
    ''' The element order here must stay in step with the sequential name checks in ReadXml.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteElementString("Rr", Str(Me.Rr))
        writer.WriteElementString("Periodo", Str(Me.Periodo))
        If Me.ValoriAttualizzati IsNot Nothing Then
            ' Only the second dimension is stored. ReadXml rebuilds the first dimension from
            ' Periodo.
            writer.WriteElementString("NrCosti", Str(Me.ValoriAttualizzati.GetLength(1)))
        Else
            writer.WriteElementString("NrCosti", "0")
        End If
        For i As Integer = 0 To Me.Periodo
            writer.WriteStartElement("Periodo_" & i)
            ' Zero values are left out, and ReadXml restores them as the zeros of its freshly
            ' sized arrays.
            If Me.Rd IsNot Nothing AndAlso Me.Rd(i) <> 0 Then writer.WriteElementString("Rd", Str(Me.Rd(i)))
            If Me.fpv IsNot Nothing AndAlso Me.fpv(i) <> 0 Then writer.WriteElementString("fpv", Str(Me.fpv(i)))
            If Me.a IsNot Nothing AndAlso Me.a(i) <> 0 Then writer.WriteElementString("a", Str(Me.a(i)))
            If Me.ValoriAttualizzati IsNot Nothing Then
                For j As Integer = 0 To Me.ValoriAttualizzati.GetLength(1) - 1
                    If Me.ValoriAttualizzati(i, j) <> 0 Then writer.WriteElementString("ValoriAttualizzati_" & j, Str(Me.ValoriAttualizzati(i, j)))
                    If Me.ValoriFinali(i, j) <> 0 Then writer.WriteElementString("ValoriFinali_" & j, Str(Me.ValoriFinali(i, j)))
                Next
            End If
            If Me.ValoreAttualeAnnuale IsNot Nothing AndAlso Me.ValoreAttualeAnnuale(i) <> 0 Then writer.WriteElementString("ValoreAttualeAnnuale", Str(Me.ValoreAttualeAnnuale(i)))
            If Me.EquivalenteAnnuale IsNot Nothing AndAlso Me.EquivalenteAnnuale(i) <> 0 Then writer.WriteElementString("EquivalenteAnnuale", Str(Me.EquivalenteAnnuale(i)))
            If Me.CostiAnnuali IsNot Nothing AndAlso Me.CostiAnnuali(i) <> 0 Then writer.WriteElementString("CostiAnnuali", Str(Me.CostiAnnuali(i)))
            If Me.Benifici IsNot Nothing AndAlso Me.Benifici(i) <> 0 Then writer.WriteElementString("Benifici", Str(Me.Benifici(i)))
            If Me.FlussiCassa IsNot Nothing AndAlso Me.FlussiCassa(i) <> 0 Then writer.WriteElementString("FlussiCassa", Str(Me.FlussiCassa(i)))
            If Me.FlussiCumulato IsNot Nothing AndAlso Me.FlussiCumulato(i) <> 0 Then writer.WriteElementString("FlussiCumulato", Str(Me.FlussiCumulato(i)))
            writer.WriteEndElement()
        Next
        writer.WriteElementString("ValoreFinale", Str(Me.ValoreFinale))
        writer.WriteElementString("IP", Str(Me.IP))
        writer.WriteElementString("TRatt", Str(Me.TRatt))
        If Me.TRFuturo <> 0 Then writer.WriteElementString("TRFuturo", Str(Me.TRFuturo))
        writer.WriteElementString("CostoGlobaleAnnualizzato", Str(Me.CostoGlobaleAnnualizzato))
    End Sub

    ''' <summary>
    ''' Builds new arrays through SettaPeriodo and ReDim and then copies element by element, so the
    ''' clone holds no array of the source.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim res As New Output_ValutazioneEconomica
        res.Rr = Me.Rr
        res.SettaPeriodo(Me.Periodo)
        ' The cost matrices are copied only when both exist. Otherwise the clone leaves them
        ' unallocated.
        If Me.ValoriAttualizzati IsNot Nothing AndAlso Me.ValoriFinali IsNot Nothing Then
            ReDim res.ValoriAttualizzati(Me.Periodo, Me.ValoriAttualizzati.GetLength(1) - 1)
            ReDim res.ValoriFinali(Me.Periodo, Me.ValoriFinali.GetLength(1) - 1)
        End If
        For i As Integer = 0 To Me.Periodo
            res.Rd(i) = Me.Rd(i)
            res.fpv(i) = Me.fpv(i)
            res.a(i) = Me.a(i)
            If Me.ValoriAttualizzati IsNot Nothing AndAlso Me.ValoriFinali IsNot Nothing Then
                For j As Integer = 0 To Me.ValoriAttualizzati.GetLength(1) - 1
                    res.ValoriAttualizzati(i, j) = Me.ValoriAttualizzati(i, j)
                    res.ValoriFinali(i, j) = Me.ValoriFinali(i, j)
                Next
            End If
            res.ValoreAttualeAnnuale(i) = Me.ValoreAttualeAnnuale(i)
            res.EquivalenteAnnuale(i) = Me.EquivalenteAnnuale(i)
            res.CostiAnnuali(i) = Me.CostiAnnuali(i)
            res.Benifici(i) = Me.Benifici(i)
            res.FlussiCassa(i) = Me.FlussiCassa(i)
            res.FlussiCumulato(i) = Me.FlussiCumulato(i)
        Next
        res.ValoreFinale = Me.ValoreFinale
        res.IP = Me.IP
        res.TRatt = Me.TRatt
        res.TRFuturo = Me.TRFuturo
        res.CostoGlobaleAnnualizzato = Me.CostoGlobaleAnnualizzato
        Return res
    End Function


    ''' <summary>
    ''' ReDim without Preserve throws away the old contents, so every per-period value restarts at
    ''' 0. For periodo = 10 each array gets 11 entries. The cost matrices are not touched.
    ''' </summary>
    Public Sub SettaPeriodo(periodo As Integer)
        On Error Resume Next
        Me.Periodo = periodo
        ReDim Rd(periodo)
        ReDim fpv(periodo)
        ReDim a(periodo)

        ReDim ValoreAttualeAnnuale(periodo)
        ReDim EquivalenteAnnuale(periodo)
        ReDim CostiAnnuali(periodo)
        ReDim Benifici(periodo)
        ReDim FlussiCassa(periodo)
        ReDim FlussiCumulato(periodo)
    End Sub

    ''' <summary>
    ''' Leaves one-entry arrays and 1x1 matrices instead of Nothing, so TotaleCosti, TotaleBenefici
    ''' and CostoGlobale all return 0 afterwards.
    ''' </summary>
    Public Sub Clear()
        Me.Rr = 0
        Me.SettaPeriodo(0)
        ReDim ValoriAttualizzati(0, 0)
        ReDim ValoriFinali(0, 0)
        Me.ValoreFinale = 0
        Me.IP = 0
        Me.TRatt = 0
        Me.TRFuturo = 0
        Me.CostoGlobaleAnnualizzato = 0
    End Sub
End Class
End Namespace
