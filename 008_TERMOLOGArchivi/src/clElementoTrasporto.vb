' Models transport installations for XML storage: an abstract base element with short attribute
' names, a list of Ascensore with lookup, cloning and hand-written XML, and a twelve-value output
' record. Ascensori hands each item's reading, writing and cloning to Ascensore. The output class
' writes only nonzero months and, on reading, fills just the month elements it finds.
Imports System.Xml.Serialization
Imports System.Xml

<Serializable, XmlRootAttribute("ElTrasporto")> Public MustInherit Class clElementoTrasporto

    ''' <summary>
    ''' Each new element gets a fresh GUID, and both years default to the current year, converted to
    ''' string.
    ''' </summary>
    Sub New()
        Me.GUID = System.Guid.NewGuid.ToString
        Me.Nome = ""
        Me.Descrizione = ""
        Me.GUID_UI = ""
        Me.Stato = "STATODIFATTO"
        Me.AnnoInstallazione = Now.Year
        Me.AnnoUltimaManutenzione = Now.Year
    End Sub

    <XmlAttributeAttribute("x1")> Public Property Marca As String
    <XmlAttributeAttribute("x2")> Public Property Modello As String
    <XmlAttributeAttribute("x3")> Public Property AnnoInstallazione As String
    <XmlAttributeAttribute("x4")> Public Property AnnoUltimaManutenzione As String
    <XmlAttributeAttribute("x5")> Public Property [GUID] As String
    <XmlAttributeAttribute("x6")> Public Property Nome As String
    <XmlAttributeAttribute("x7")> Public Property Descrizione As String
    <XmlAttributeAttribute("x8")> Public Property Stato As String
    <XmlAttributeAttribute("x9")> Public Property GUID_UI As String
    ''' <summary>
    ''' This is a substring match on GUID_UI, so it is True whenever the argument occurs anywhere in
    ''' it, including an empty argument.
    ''' </summary>
    Public ReadOnly Property ServeUI(ByVal GUIDUI As String) As Boolean
        Get
            Return Me.GUID_UI.Contains(GUIDUI)
        End Get
    End Property
    <XmlAttributeAttribute("x10")> Public Property ID_Cened As String
End Class

<Serializable, XmlRootAttribute("Ascensori")> Public Class Ascensori

        Inherits System.Collections.Generic.List(Of Ascensore)
        Implements ICloneable

        ''' <summary>
        ''' Linear scan that returns the first item whose GUID matches, or Nothing.
        ''' </summary>
        Function Find(guid As String) As Ascensore
            For Each impianto In Me
                If impianto.GUID = guid Then Return impianto
            Next
            Return Nothing
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' An item whose Clone fails is left out of the copy, and the loop continues.
            On Error Resume Next
            Dim vt As New Ascensori
            For Each val As Ascensore In Me
                vt.Add(val.Clone)
            Next
            Return vt
        End Function

        ''' <summary>
        ''' The reader must sit on the Ascensori element. Items are appended to the existing ones
        ''' without clearing them. The loop relies on Ascensore.ReadXml moving past each Ascensore
        ''' element.
        ''' </summary>
        Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Ascensori" Then
                reader.ReadStartElement("Ascensori")
                Do While reader.Name = "Ascensore"
                    Dim vl As New Ascensore
                    vl.ReadXml(reader)
                    Me.Add(vl)
                Loop
                ' The closing tag is consumed only if the reader is on it.
                If reader.Name = "Ascensori" Then reader.ReadEndElement()
            End If
        End Sub
        Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Ascensori")
            For Each val As Ascensore In Me
                val.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

    End Class

<Serializable, XmlRootAttribute("Tra_Out")> Public Class cl_OUTPUT_Trasporto
    <XmlAttributeAttribute("o1")> Public Property frazioneZona As Double
    ''' <summary>
    ''' Twelve values, indexes 0 to 11, summed by QTrasp_Stagionale.
    ''' </summary>
    <XmlElementAttribute("o2")> Public QTrasp() As Double
    Sub New()
        ' ReDim takes the upper bound, so 11 gives twelve slots.
        ReDim Me.QTrasp(11)
    End Sub
    Public ReadOnly Property QTrasp_Stagionale As Double
        Get
            Dim totQTrasp As Double = 0
            For im = 0 To 11
                totQTrasp += Me.QTrasp(im)
            Next
            Return totQTrasp
        End Get
    End Property
    Sub Azzera()
        On Error Resume Next
        Me.frazioneZona = 0
        Array.Clear(QTrasp, 0, 12)
    End Sub
    Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "cl_OUTPUT_Trasporto" Then
            reader.ReadStartElement("cl_OUTPUT_Trasporto")
            ' Val pairs with Str in WriteXml, which both use a dot decimal. Str(1.5) gives " 1.5",
            ' and Val reads that back as 1.5.
            If reader.Name = "frazioneZona" Then Me.frazioneZona = Val(reader.ReadElementString("frazioneZona"))
            Dim i As Integer
            For i = 0 To 11
                ' Month elements are optional but must arrive in index order, since each index
                ' checks the current element only once.
                If reader.Name = "QTrasp" & (i).ToString Then Me.QTrasp(i) = Val(reader.ReadElementString(reader.Name))
            Next
            reader.ReadEndElement()
        End If
    End Sub
    Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_OUTPUT_Trasporto")
        writer.WriteElementString("frazioneZona", Str(Me.frazioneZona))
        For i = 0 To 11
            ' Zero months are not written. Reading keeps prior values for them, so read into a
            ' fresh or Azzera-cleared instance.
            If Me.QTrasp(i) <> 0 Then writer.WriteElementString("QTrasp" & (i).ToString, Str(Me.QTrasp(i)))
        Next
        writer.WriteEndElement()
    End Sub
End Class
