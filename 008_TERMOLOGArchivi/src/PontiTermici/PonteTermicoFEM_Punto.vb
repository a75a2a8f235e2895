Imports WW.Math
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports LOGICAL.ArchivioBase
Namespace PontiTermici

<Serializable>
Public Class PonteTermicoFEM_Punto
    Implements IXmlSerializable, ICloneable
#Region "Proprietà"

    ''' <summary>
    ''' Un identificativo chiave del punto. Viene assegnato 
    ''' automaticamente alla creazione dell'istanza
    ''' </summary>
    <Browsable(False),
        Description("GUID"),
        DisplayName("GUID"),
        Category("Varie")
        >
    Public Property GUID As String

    ''' <summary>
    ''' La coordinata x del punto in metri
    ''' </summary>
    <Browsable(True),
        Description("Ascissa del punto in m"),
        DisplayName("x"),
        Category("Geometria")
        >
    Public Property x As Double

    ''' <summary>
    ''' La coordinata y del punto in metri
    ''' </summary>
    <Browsable(True),
        Description("Ordinata del punto in m"),
        DisplayName("y"),
        Category("Geometria")
        >
    Public Property y As Double

    ''' <summary>
    ''' La coordinata z del punto in metri
    ''' </summary>
    <Browsable(False),
        Description("Altezza del punto in m"),
        DisplayName("z"),
        Category("Geometria")
        >
    Public Property z As Double

    ''' <summary>
    ''' Un nome associato al punto e che funge da etichetta allo stesso
    ''' </summary>
    <Browsable(True),
        Description("Descrizione facoltativa del punto"),
        DisplayName("Descrizione"),
        Category("Geometria")
        >
    Public Property nome As String

    ''' <summary>
    ''' Proprietà utilizzabile nell'ambito operativo per i motivi che ne conseguono.
    ''' </summary>
    <Browsable(False),
        Description("Uso interno")
        >
    Public Property Tag As Integer
    Public Property Selezionato As Boolean

#End Region

#Region "IO Xml"
    ''' <summary>
    ''' Legge il punto da un elemento Xml "P" generato dalla funzione <see cref="WriteXml"/>
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Only an element named P is read; otherwise the reader is not moved and the point keeps
        ' its current values.
        If reader.Name = "P" Then
            ' Val always reads a period as the decimal separator, whatever the culture, and gives
            ' 0 for a missing attribute, so an absent z reads as 0.
            x = Val(reader.GetAttribute("x"))
            y = Val(reader.GetAttribute("y"))
            z = Val(reader.GetAttribute("z"))
            ' A missing GUID attribute replaces the constructor's GUID with Nothing.
            GUID = reader.GetAttribute("GUID")
            nome = reader.GetAttribute("n")
            ' Attributes are read first because this call moves the reader past the start element
            ' of P.
            reader.ReadStartElement("P")
        End If
    End Sub

    ''' <summary>
    ''' Genera un flusso Xml subito interpretabile dalla funzione <see cref="ReadXml"/>
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("P")
        ' Str always writes a period and puts a leading space before non-negative values, e.g. "
        ' 1.5", which Val reads back as 1.5.
        writer.WriteAttributeString("x", Str(x))
        writer.WriteAttributeString("y", Str(y))
        writer.WriteAttributeString("z", Str(z))
        writer.WriteAttributeString("GUID", GUID)
        ' A Nothing or empty name writes no n attribute, and reading it back then sets nome to
        ' Nothing.
        If nome <> "" Then writer.WriteAttributeString("n", nome)
        writer.WriteEndElement()
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Every constructor gives the point a new GUID, and ReadXml overwrites it.
    ''' </summary>
    Public Sub New()
        Me.GUID = System.Guid.NewGuid().ToString
    End Sub
    Public Sub New(_x As Double, _y As Double, _z As Double)
        Me.GUID = System.Guid.NewGuid().ToString
        x = _x
        y = _y
        z = _z
    End Sub
    ''' <summary>
    ''' z stays 0 in this constructor and the two that follow.
    ''' </summary>
    Public Sub New(_x As Double, _y As Double)
        Me.GUID = System.Guid.NewGuid().ToString
        x = _x
        y = _y
    End Sub

    Public Sub New(_x As Double, _y As Double, numdecimali As Integer)
        Me.GUID = System.Guid.NewGuid().ToString
        ' Math.Round rounds halves to even, so Math.Round(0.125, 2) gives 0.12; numdecimali must
        ' be between 0 and 15.
        x = Math.Round(_x, numdecimali)
        y = Math.Round(_y, numdecimali)
    End Sub

    Public Sub New(_x As Double, _y As Double, _nome As String)
        Me.GUID = System.Guid.NewGuid().ToString
        x = _x
        y = _y
        nome = _nome
    End Sub

    Public Sub Arrotonda(numdecimali As Integer)

    End Sub

#End Region

#Region "Funzioni e Subroutine Pubbliche"
    ''' <summary>
    ''' Restituisce il Point2D relativo al punto (proiettato nel piano)
    ''' </summary>
    Public Function toPoint2D() As Point2D
        ' z is dropped.
        Dim r As Point2D = New Point2D(x, y)
        Return r
    End Function


#End Region

#Region "Implements ICloneable"
    Public Function Clone() As Object Implements ICloneable.Clone
        ' The copy keeps the same GUID as the original.
        Dim retObj As PonteTermicoFEM_Punto = CType(Me.MemberwiseClone(), PonteTermicoFEM_Punto)
        Return retObj
    End Function
#End Region

#Region "Funzioni di default"
    Public Overrides Function ToString() As String
        ' N3 follows the current culture and adds group separators, e.g. 1234.5 shows as
        ' "1,234.500" in en-US.
        Dim r As String = String.Format("{0} ; {1}", x.ToString("N3"), y.ToString("N3"))
        Return r
    End Function
#End Region
End Class
End Namespace
