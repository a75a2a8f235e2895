' Holds the settings of an economic evaluation (two rates, an evaluation period, a payback value,
' a fiscal bonus percentage and a flag) plus six cost lists, and saves them as XML. ReadXml reads
' elements in the exact order WriteXml writes them, with EstendiVitaUtile optional on read. Clone
' and Clear build on that state, and Clear resets the same defaults as the property initializers.
' CalcolaIncentivi derives a bonus amount from the initial costs, while the two vettore methods
' keep one non-deletable savings entry per energy carrier in RicaviPeriodici.
Imports System.Xml.Serialization
Namespace Certificazione
''' <summary>
''' Classe di input per le valutazioni economiche
''' </summary>
Public Class Input_ValutazioneEconomica
    Implements ICloneable, IXmlSerializable


    ''' <summary>
    ''' TIR
    ''' </summary>
    Public Property R As Double = 4

    ''' <summary>
    ''' Inflazione
    ''' </summary>
    Public Property Ri As Double = 1

    ''' <summary>
    ''' Periodo di valutazione
    ''' </summary>
    Public Property Periodo As Integer = 10

    Public Property Payback As Integer = 8

    Public Property BonusFiscale As Integer = 65
    Public Property EstendiVitaUtile As Boolean = False

    Public Property CostiIniziali As clCosti = New clCosti
    Public Property CostiPeriodici As clCosti = New clCosti
    Public Property RicaviPeriodici As clCosti = New clCosti
    Public Property CostiUnaTantum As clCosti = New clCosti
    Public Property CostiSmaltimento As clCosti = New clCosti
    Public Property IncentiviPrestiti As clCosti = New clCosti

    ''' <summary>
    ''' Initial costs that carry maintenance; returns Nothing rather than an empty sequence when
    ''' CostiIniziali is Nothing, so callers must check for it.
    ''' </summary>
    Public ReadOnly Property CostiManutenzioneRicavati As IEnumerable(Of clCosto)
        Get
            If CostiIniziali Is Nothing Then Return Nothing
            Return CostiIniziali.Where(Function(x) x.HaManutenzione)
        End Get
    End Property

    Public ReadOnly Property CostiSmaltimentoRicavati As IEnumerable(Of clCosto)
        Get
            If CostiIniziali Is Nothing Then Return Nothing
            Return CostiIniziali.Where(Function(x) x.HaSmaltimento)
        End Get
    End Property

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function


    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' With On Error Resume Next a failing element leaves its property unchanged and reading
        ' carries on. Val ignores the leading space that Str adds to positive numbers and yields 0
        ' for non-numeric text.
        On Error Resume Next
        R = Val(reader.ReadElementString("R"))
        Ri = Val(reader.ReadElementString("Ri"))
        Periodo = Val(reader.ReadElementString("Periodo"))
        Payback = Val(reader.ReadElementString("Payback"))
        BonusFiscale = Val(reader.ReadElementString("BonusFiscale"))
        ' Tested by name so XML without this element still loads; ReadElementString only succeeds
        ' when the reader sits on the expected element, which is why the read order must match
        ' WriteXml.
        If reader.Name = "EstendiVitaUtile" Then
            EstendiVitaUtile = reader.ReadElementString("EstendiVitaUtile")
        End If

        CostiIniziali.ReadXml(reader, "CostiIniziali")
        CostiPeriodici.ReadXml(reader, "CostiPeriodici")
        RicaviPeriodici.ReadXml(reader, "RicaviPeriodici")
        CostiUnaTantum.ReadXml(reader, "CostiUnaTantum")
        CostiSmaltimento.ReadXml(reader, "CostiSmaltimento")
        IncentiviPrestiti.ReadXml(reader, "IncentiviPrestiti")
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' Str writes numbers with a dot decimal separator whatever the culture, matching how Val
        ' reads them back.
        writer.WriteElementString("R", Str(R))
        writer.WriteElementString("Ri", Str(Ri))
        writer.WriteElementString("Periodo", Str(Periodo))
        writer.WriteElementString("Payback", Str(Payback))
        writer.WriteElementString("BonusFiscale", Str(BonusFiscale))
        writer.WriteElementString("EstendiVitaUtile", Str(EstendiVitaUtile))
        CostiIniziali.WriteXml(writer, "CostiIniziali")
        CostiPeriodici.WriteXml(writer, "CostiPeriodici")
        RicaviPeriodici.WriteXml(writer, "RicaviPeriodici")
        CostiUnaTantum.WriteXml(writer, "CostiUnaTantum")
        CostiSmaltimento.WriteXml(writer, "CostiSmaltimento")
        IncentiviPrestiti.WriteXml(writer, "IncentiviPrestiti")
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim result As New Input_ValutazioneEconomica
        result.R = R
        result.Ri = Ri
        result.Periodo = Periodo
        result.Payback = Payback
        result.BonusFiscale = BonusFiscale
        result.EstendiVitaUtile = EstendiVitaUtile

        ' Each item is cloned, not shared, so editing the copy leaves the original lists
        ' untouched; the new instance's lists start as fresh clCosti objects.
        For Each c In CostiIniziali
            result.CostiIniziali.Add(c.Clone)
        Next
        For Each c In CostiPeriodici
            result.CostiPeriodici.Add(c.Clone)
        Next
        For Each c In RicaviPeriodici
            result.RicaviPeriodici.Add(c.Clone)
        Next
        For Each c In CostiUnaTantum
            result.CostiUnaTantum.Add(c.Clone)
        Next
        For Each c In CostiSmaltimento
            result.CostiSmaltimento.Add(c.Clone)
        Next
        For Each c In IncentiviPrestiti
            result.IncentiviPrestiti.Add(c.Clone)
        Next

        Return result

    End Function

    Public Function CalcolaIncentivi() As Double
        On Error Resume Next
        Dim result As Double = 0

        ' Sums Costo times Quantita over deductible initial costs, then applies the percentage.
        ' Example: items 1000×2 and 500×1, both deductible, with BonusFiscale 65 give 2500×65/100
        ' = 1625. A bonus of zero or less returns 0.
        If BonusFiscale > 0 Then

            For Each c In CostiIniziali
                If c.Detraibile Then result += c.Costo * c.Quantita
            Next
            result = result * BonusFiscale / 100
        End If

        Return result


    End Function

    Public Sub Clear()
        ' These values must stay in step with the property initializers so a cleared object
        ' matches a new one.
        R = 4
        Ri = 1
        Periodo = 10
        Payback = 8
        BonusFiscale = 65
        EstendiVitaUtile = False
        CostiIniziali.Clear()
        CostiPeriodici.Clear()
        RicaviPeriodici.Clear()
        CostiUnaTantum.Clear()
        CostiSmaltimento.Clear()
        IncentiviPrestiti.Clear()
    End Sub

    Public Sub RimuoviVettoreEnergetico(ByVal vettore As String)
        On Error Resume Next
        ' Matches the entry by the same "Risparmio " prefix that AggiungiVettoreEnergetico uses.
        RicaviPeriodici.RimuoviNonEliminabile("Risparmio " & vettore)
    End Sub

    Public Sub AggiungiVettoreEnergetico(ByVal vettore As String, ByVal risparmio As Double)
        On Error Resume Next
        ' Entries are keyed by description, so vettore "Gas" maps to "Risparmio Gas"; an existing
        ' entry only has its amount updated, which prevents duplicates.
        Dim voce As clCosto = RicaviPeriodici.TrovaNonEliminabile("Risparmio " & vettore)
        If voce Is Nothing Then
            voce = New clCosto
            voce.Descrizione = "Risparmio " & vettore
            voce.Costo = risparmio
            voce.Eliminabile = False
            ' New savings entries go to the front of the list and are marked non-deletable.
            RicaviPeriodici.Insert(0, voce)
        Else
            voce.Costo = risparmio
        End If
    End Sub

End Class
End Namespace
