' Builds yearly cost tables for an intervention and stores them as XML under a TRS root element.
' Calcola grows the fuel spending with and without the intervention by a yearly percentage, splits
' the intervention cost into instalments over the amortization years, and spreads the tax bonus
' over the fixed period. Carica and Salva wrap ReadXml and WriteXml in the TRS element, and these
' delegate to the input and output objects. For the input, ReadXml, WriteXml and Clone cover only
' the fuel percentage, amortization years and bonus, not the three cost properties.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports System.IO

Namespace Certificazione
Public Class TempoRitornoSemplice
    Implements ICloneable, IXmlSerializable

    Public Property DatiInput As New Input_TempoRitornoSemplice
    Public Property DatiOutput As New Output_TempoRitornoSemplice

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' A missing file returns at once and keeps the current values. The XmlResolver is set to
    ''' Nothing so external resources referenced by the file are not resolved.
    ''' </summary>
    Public Sub Carica(ByVal fileName As String)
        On Error Resume Next
        If Not File.Exists(fileName) Then Return
        Dim sr As New StreamReader(fileName)
        Dim r As New XmlTextReader(sr)
        r.XmlResolver = Nothing
        r.ReadStartElement("TRS")
        Me.ReadXml(r)
        r.ReadEndElement()
        r.Close()
        sr.Close()
    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' DatiInput is optional: if the reader is not on that element, the input keeps its values.
        If reader.Name = "DatiInput" Then
            reader.ReadStartElement("DatiInput")
            Me.DatiInput.ReadXml(reader)
            reader.ReadEndElement()
        End If

        ' The output is cleared even when the file has no DatiOutput element, so stale results are
        ' never kept after loading.
        Me.DatiOutput.Clear()

        If reader.Name = "DatiOutput" Then
            reader.ReadStartElement("DatiOutput")
            Me.DatiOutput.ReadXml(reader)
            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Unlike Carica, this method has no error suppression, so a failure to open or write the file
    ''' is thrown to the caller.
    ''' </summary>
    Public Sub Salva(ByVal fileName As String)
        Dim s As New StreamWriter(fileName)
        Dim w As New XmlTextWriter(s)
        w.WriteStartElement("TRS")
        Me.WriteXml(w)
        w.WriteEndElement()
        w.Close()
        s.Close()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("DatiInput")
        Me.DatiInput.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("DatiOutput")
        Me.DatiOutput.WriteXml(writer)
        writer.WriteEndElement()

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim rout As New TempoRitornoSemplice

        ' Input and output are copied through their own Clone, so the copy does not share them
        ' with the original.
        rout.DatiInput = Me.DatiInput.Clone
        rout.DatiOutput = Me.DatiOutput.Clone

        Return rout

    End Function

    ''' <summary>
    ''' The progress bar gets a maximum of 4 and one step after each of the four tables.
    ''' </summary>
    Public Sub Calcola(Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        On Error Resume Next
        Dim i As Short
        If Not progress Is Nothing Then progress.Maximum = 4

        DatiOutput.Clear()
        DatiOutput.SettaPeriodo(Input_TempoRitornoSemplice.Periodo)

        Dim k As Double = DatiInput.IncrementoCombustibile

        Dim costocombustibile As Double = DatiInput.CostoCombustibileSDF
        ' Year i costs the starting value times k to the power i. For example, 1000 at 2.5 percent
        ' gives 1000, 1025 and 1050.625 for the first three years.
        For i = 0 To Input_TempoRitornoSemplice.Periodo - 1
            DatiOutput.SpesaCombustibileSDF(i) = costocombustibile
            costocombustibile = costocombustibile * k
        Next

        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()

        costocombustibile = DatiInput.CostoCombustibileINTERVENTO
        For i = 0 To Input_TempoRitornoSemplice.Periodo - 1
            DatiOutput.SpesaCombustibileINTERVENTO(i) = costocombustibile
            costocombustibile = costocombustibile * k
        Next

        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()

        ' An equal instalment fills the first Ammortamento years; for example, a cost of 10000
        ' over 5 years gives 2000 in years 0 to 4.
        Dim rata As Double = DatiInput.CostoINTERVENTO / DatiInput.Ammortamento
        For i = 0 To DatiInput.Ammortamento - 1
            DatiOutput.Rate(i) = rata
        Next

        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
        ' The bonus is spread over Periodo, not over the amortization years; for example, 10000 /
        ' 10 × 0.65 gives 650 in each of the 10 years.
        Dim c As Double = DatiInput.CostoINTERVENTO / Input_TempoRitornoSemplice.Periodo * (DatiInput.BonusFiscale / 100)
        For i = 0 To Input_TempoRitornoSemplice.Periodo - 1
            DatiOutput.RecuperoFiscale(i) = c
        Next

        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
    End Sub
End Class

Public Class Input_TempoRitornoSemplice
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Fixed length of every yearly table; as a constant it is never serialized.
    ''' </summary>
    Public Const Periodo As Integer = 10

    Public Property PercentualeCombustibile As Double = 2.5

    ''' <summary>
    ''' Yearly growth factor, e.g. the default 2.5 gives 1.025.
    ''' </summary>
    Public ReadOnly Property IncrementoCombustibile As Double
        Get
            Return 1 + PercentualeCombustibile / 100
        End Get
    End Property
    Public Property Ammortamento As Integer = 5
    Public Property BonusFiscale As Integer = 65

    Public Property CostoCombustibileSDF As Single
    Public Property CostoCombustibileINTERVENTO As Single
    Public Property CostoINTERVENTO As Single


#Region "Serializzazione In Xml"
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Elements must come in the same order WriteXml writes them. Val parses with a dot decimal
        ' separator, matching Str, and the Double it returns is rounded when stored into the
        ' Integer properties.
        Me.PercentualeCombustibile = Val(reader.ReadElementString("Combustibile"))
        Me.Ammortamento = Val(reader.ReadElementString("Ammortamento"))
        Me.BonusFiscale = Val(reader.ReadElementString("BonusFiscale"))
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Combustibile", Str(Me.PercentualeCombustibile))
        writer.WriteElementString("Ammortamento", Str(Me.Ammortamento))
        writer.WriteElementString("BonusFiscale", Str(Me.BonusFiscale))

    End Sub
    ''' <summary>
    ''' The three cost properties are not copied, so a clone starts with them at zero.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim c As New Input_TempoRitornoSemplice

        c.PercentualeCombustibile = Me.PercentualeCombustibile
        c.Ammortamento = Me.Ammortamento

        c.BonusFiscale = Me.BonusFiscale

        Return c

    End Function

#End Region

End Class
End Namespace
