' Holds one callout line of the thermal-bridge FEM drawing: three points, label text, a text-only
' flag, font height, a value named Angolo, a colour and a selection flag. WriteXml stores it as a
' "Rif" element whose attributes carry the scalar values, followed by three nested point elements
' in A, B, C order, and ReadXml consumes them in that same order. Clone builds an independent deep
' copy by passing the object through binary serialization in memory.
#If Not Net5_0 Then
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Permissions
Imports System.Security
Imports System.Security.Cryptography
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports LogicalI18N
Imports Logical.I18N
#End If


Namespace PontiTermici
#Disable Warning BC42105 ' Non è possibile restituire un valore perché la funzione non restituisce un valore in tutti i percorsi del codice. Assicurarsi che il codice si concluda con una dichiarazione 'Return' che non prevede alcun argomento.
    ''' <summary>
    ''' The attribute is required by Clone, because BinaryFormatter rejects types that are not
    ''' marked serializable, and that applies to every referenced member type as well.
    ''' </summary>
    <Serializable> _
    Public Class PonteTermicoFEM_LineaCostruzione
        Implements IXmlSerializable, ICloneable

#Region "Proprieta'"

        <Browsable(False), _
        Description("GUID"), _
        DisplayName("GUID"), _
        Category("Varie")> _
        Public Property GUID As String

        <Browsable(True), _
        Description("Descrizione facoltativa della linea"), _
        DisplayName("Descrizione"), _
        Category("Varie")> _
        Public Property Testo As String

        <Browsable(False), _
        Description("Primo punto della linea"), _
        DisplayName("P1"), _
        Category("Linea")> _
        Public Property PuntoA As PonteTermicoFEM_Punto

        <Browsable(False), _
        Description("Secondo punto della linea"), _
        DisplayName("P2"), _
        Category("Linea")> _
        Public Property PuntoB As PonteTermicoFEM_Punto

        <Browsable(False), _
        Description("Terzo punto della linea"), _
        DisplayName("P3"), _
        Category("Linea")> _
        Public Property PuntoC As PonteTermicoFEM_Punto

        <Browsable(False), _
        Description("Callout solo testuale"), _
        DisplayName("Solo testo"), _
        Category("Linea")> _
        Public Property SoloTesto As Boolean

        <Browsable(False), _
        Description("Altezza in mm del font"), _
        DisplayName("Altezza font"), _
        Category("Linea")> _
        Public Property HFont As Double

        ''' <summary>
        ''' Stored in XML as attribute "A", and reset to 0 on read when that attribute is absent.
        ''' </summary>
        <Browsable(False), _
        Description("Estensione in mm della linea orizzontale"), _
        DisplayName("Estensione"), _
        Category("Linea")> _
        Public Property Angolo As Double

        Public Property Colore As Color

        ''' <summary>
        ''' Not written by WriteXml, so it does not survive an XML round trip, although Clone copies
        ''' it.
        ''' </summary>
        Public Property Selezionato As Boolean


#End Region


        Public Sub New()

            MyBase.New()

            ' The points are created here so that ReadXml can call into them directly.
            Me.PuntoA = New PonteTermicoFEM_Punto
            Me.PuntoB = New PonteTermicoFEM_Punto
            Me.PuntoC = New PonteTermicoFEM_Punto

            ' Each new instance gets a fresh GUID, and ReadXml replaces it with the stored one.
            Me.GUID = System.Guid.NewGuid.ToString

            Me.HFont = 30

            Me.Angolo = 0
            Me.Testo = ""

            Me.Colore = Color.Silver

        End Sub

        Public Overrides Function ToString() As String
            Return Testo
        End Function

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml

            ' Any failing statement is skipped, so a malformed attribute leaves the current value
            ' in place instead of aborting the load.
            On Error Resume Next

            ' If the reader is not positioned on a "Rif" element, nothing is read and the object
            ' stays unchanged.
            If reader.Name = "Rif" Then

                GUID = reader.GetAttribute("GUID")
                Testo = reader.GetAttribute("Nome")
                SoloTesto = reader.GetAttribute("SoloTesto")
                ' Val parses with a dot separator whatever the culture, which matches Str in
                ' WriteXml, so "12.5" reads back as 12.5.
                If reader.GetAttribute("HFont") IsNot Nothing Then HFont = Val(reader.GetAttribute("HFont"))

                If reader.MoveToAttribute("A") Then
                    Angolo = Val(reader.GetAttribute("A"))
                Else
                    Angolo = 0
                End If

                ' The value is the ARGB integer produced by ToArgb in WriteXml.
                If reader.GetAttribute("Colore") IsNot Nothing Then Colore = Color.FromArgb(reader.GetAttribute("Colore"))

                ' Once the attributes are read, this steps into the children, and the three points
                ' must follow in the written order.
                reader.ReadStartElement("Rif")

                PuntoA.ReadXml(reader)
                PuntoB.ReadXml(reader)
                PuntoC.ReadXml(reader)

                reader.ReadEndElement()

            End If

        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml

            On Error Resume Next

            writer.WriteStartElement("Rif")

            writer.WriteAttributeString("GUID", Me.GUID)

            writer.WriteAttributeString("Nome", Me.Testo)
            writer.WriteAttributeString("SoloTesto", SoloTesto)
            ' Str prefixes non-negative numbers with a space, which Trim removes: Str(30) gives "
            ' 30", stored as "30".
            writer.WriteAttributeString("HFont", Str(HFont).Trim)
            writer.WriteAttributeString("A", Str(Angolo).Trim)
            ' Colour is kept as a signed ARGB integer, which allows alpha to round-trip.
            writer.WriteAttributeString("Colore", Colore.ToArgb)

            PuntoA.WriteXml(writer)
            PuntoB.WriteXml(writer)
            PuntoC.WriteXml(writer)

            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema

            Return Nothing

        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' Serializing and then deserializing yields copies of the points, so the clone shares
            ' no point objects with the original.
            Dim MS As New System.IO.MemoryStream
            Dim BF As New BinaryFormatter

            ' Serializza in un buffer di memoria
            BF.Serialize(MS, Me)

            ' Torna all'inizio del buffer
            MS.Seek(0, SeekOrigin.Begin)

            ' Ricostruisce la variabile
            Dim A As PonteTermicoFEM_LineaCostruzione = BF.Deserialize(MS)

            MS.Close()

            Return A

        End Function


    End Class
#Enable Warning BC42105 ' Non è possibile restituire un valore perché la funzione non restituisce un valore in tutti i percorsi del codice. Assicurarsi che il codice si concluda con una dichiarazione 'Return' che non prevede alcun argomento.
End Namespace
