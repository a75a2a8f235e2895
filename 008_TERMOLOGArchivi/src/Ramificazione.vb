' Models an intervention (an Involucro, Impianto or FER type plus one sub-type for each) and a
' list of them, with hand-written XML reading and writing. The reading side walks child elements
' in a fixed order. clCollezioneInterventi.ReadXml creates a fresh clIntervento for each
' "Intervento" element and lets it consume that element. WriteXml wraps each item's own output in
' an "Interventi" element. All three sub-type properties are always written and read, whatever
' Tipo holds. The XmlAttribute names x1 to x9 apply only to XmlSerializer; ReadXml and WriteXml
' use the property names as element names.
Imports System.ComponentModel
Imports System.Xml.Serialization

<Serializable, XmlRoot("Intervento")>
Public Class clIntervento
    Implements ICloneable

    Public Enum E_TIPO_INTERVENTO_FER
        <Description("Installazione impianto solare termico")> SOLARE_TERMICO = 1
        <Description("Installazione impianto solare fotovoltaico")> SOLARE_FOVOLOTAICO = 2
    End Enum

    Public Enum E_TIPO_INTERVENTO_IMPIANTO
        <Description("Adeguamento del sistema di generazione")> SOSTITUZIONE_SISTEMA_DI_GENERAZIONE = 1
        <Description("Adeguamento del sistema di distribuzione")> ADEGUAMENTO_DEL_SISTEMA_DI_DISTRIBUZIONE = 2
        <Description("Adeguamento del sistema di emissione")> ADEGUAMENTO_DEL_SISTEMA_DI_EMISSIONE = 3
        <Description("Adeguamento del sistema di regolazione")> ADEGUAMENTO_DEL_SISTEMA_DI_REGOLAZIONE = 4
        <Description("Adeguamento del sistema di accumulo")> ADEGUAMENTO_DEL_SISTEMA_DI_ACCUMULO = 5
        <Description("Inserimento sistema di ventilazione")> INSERIMENTO_SISTEMA_DI_VENTILAZIONE = 6
        <Description("Aggiunta sistema di generazione")> AGGIUNTA_SISTEMA_DI_GENERAZIONE = 7
        <Description("Adeguamento sistema di ventilazione")> ADEGUAMENTO_SISTEMA_DI_VENTILAZIONE = 8
    End Enum

    Public Enum E_TIPO_INTERVENTO_INVOLUCRO
        <Description("Coibentazione delle strutture opache verticali esterne")> COIBENTAZIONE_DELLE_STRUTTURE_OPACHE_VERTICALI_ESTERNE = 1
        <Description("Coibentazione delle strutture opache verticali interne")> COIBENTAZIONE_DELLE_STRUTTURE_OPACHE_VERTICALI_INTERNE = 2
        <Description("Coibentazione della copertura piana/inclinata")> COIBENTAZIONE_DELLA_COPERTURA_PIANA_INCLINATA = 3
        <Description("Coibentazione del solaio verso ambiente non riscaldato")> COIBENTAZIONE_DEL_SOLAIO_VERSO_AMBIENTE_NON_RISCALDATO = 4
        <Description("Coibentazione del solaio controterra")> COIBENTAZIONE_DEL_SOLAIO_CONTROTERRA = 5
        <Description("Sostituzione dei serramenti")> SOSTITUZIONE_DEI_SERRAMENTI = 6
        <Description("Creazione serra solare")> CREAZIONE_SERRA_SOLARE = 7
    End Enum

    Public Enum E_TIPO_Intervento
        <Description("Involucro")> INVOLUCRO = 1
        <Description("Impianto")> IMPIANTO = 2
        <Description("Fonti rinnovabili (FER)")> FER = 3
    End Enum

    ''' <summary>
    '''  Identificativo univoco dell'intervento
    ''' </summary>
    <XmlAttribute("x1")>
    Public Property GUID As String
    <XmlAttribute("x2")>
    Public Property InterventoFER As E_TIPO_INTERVENTO_FER
    <XmlAttribute("x3")>
    Public Property InterventoImpianto As E_TIPO_INTERVENTO_IMPIANTO
    <XmlAttribute("x4")>
    Public Property InterventoInvolucro As E_TIPO_INTERVENTO_INVOLUCRO
    <XmlAttribute("x5")>
    Public Property TuttiSub As Boolean
    <XmlAttribute("x6")>
    Public Property Tipo As E_TIPO_Intervento
    <XmlAttribute("x7")>
    Public Property Descrizione As String
    <XmlAttribute("x8")>
    Public Property Data As Date
    <XmlAttribute("x9")>
    Public Property Anno As String


    ''' <summary>
    ''' Expects the reader on an "Intervento" element, or at document start, and reads its children
    ''' strictly in the order WriteXml writes them, so the two methods must change together. A
    ''' missing or out-of-order element makes ReadElementString raise an error. On Error Resume Next
    ''' then skips that statement, and the property keeps its previous value.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' A reader that has not started has an empty Name; one Read moves it onto the first node
        ' so the name test can match.
        If reader.Name = "" Then reader.Read()
        If reader.Name = "Intervento" Then
            reader.ReadStartElement("Intervento")

            GUID = reader.ReadElementString("GUID")
            Descrizione = reader.ReadElementString("Descrizione")
            ' Data is stored as the Int64 from Date.ToBinary, which keeps the Kind (local, UTC or
            ' unspecified) along with the ticks.
            Data = Date.FromBinary(Long.Parse(reader.ReadElementString("Data")))
            Anno = reader.ReadElementString("Anno")

            InterventoInvolucro = CType(CInt(reader.ReadElementString("InterventoInvolucro")), E_TIPO_INTERVENTO_INVOLUCRO)
            InterventoImpianto = CType(CInt(reader.ReadElementString("InterventoImpianto")), E_TIPO_INTERVENTO_IMPIANTO)
            InterventoFER = CType(CInt(reader.ReadElementString("InterventoFER")), E_TIPO_INTERVENTO_FER)
            Tipo = CType(CInt(reader.ReadElementString("Tipo")), E_TIPO_Intervento)
            ' A zero sub-type, whether read as "0" or left at 0 because its element could not be
            ' read, is replaced by a default member. For example, InterventoFER "0" becomes
            ' SOLARE_FOVOLOTAICO (2), not the member numbered 1. Tipo gets no such default.
            If InterventoFER = 0 Then InterventoFER = E_TIPO_INTERVENTO_FER.SOLARE_FOVOLOTAICO
            If InterventoImpianto = 0 Then InterventoImpianto = E_TIPO_INTERVENTO_IMPIANTO.SOSTITUZIONE_SISTEMA_DI_GENERAZIONE
            If InterventoInvolucro = 0 Then InterventoInvolucro = E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DELLE_STRUTTURE_OPACHE_VERTICALI_ESTERNE
            TuttiSub = CBool(reader.ReadElementString("TuttiSub"))

            reader.ReadEndElement()
        End If
    End Sub  'ReadXml

    ''' <summary>
    ''' Writes each enum as its integer and the date as a binary Int64, in the element order ReadXml
    ''' expects.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Intervento")

        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Data", CStr(Data.ToBinary))
        writer.WriteElementString("Anno", Anno)

        writer.WriteElementString("InterventoInvolucro", CStr(CInt(InterventoInvolucro)))
        writer.WriteElementString("InterventoImpianto", CStr(CInt(InterventoImpianto)))
        writer.WriteElementString("InterventoFER", CStr(CInt(InterventoFER)))
        writer.WriteElementString("Tipo", CStr(CInt(Tipo)))

        writer.WriteElementString("TuttiSub", CStr(TuttiSub))
        writer.WriteEndElement()
    End Sub 'WriteXml

    ''' <summary>
    ''' Hands the copy to RensaTra.Serializzatore.Serializzatore.Clone with this type; if that call
    ''' raises an error, the Return is skipped and Nothing comes back.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clIntervento))
    End Function

    ''' <summary>
    ''' This is the constructor clCollezioneInterventi.ReadXml uses. It sets a new GUID and the
    ''' current year but leaves Data at Date.MinValue and every enum at 0.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        Anno = CStr(Now.Year)
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one stamps Data with the current local time.
    ''' </summary>
    Public Sub New(ByVal Descrizione As String, ByVal tipo As E_TIPO_Intervento)
        GUID = System.Guid.NewGuid.ToString
        Me.Descrizione = Descrizione
        Me.Tipo = tipo
        Me.Data = Now
        Me.Anno = CStr(Now.Year)
    End Sub

End Class

<Serializable, XmlRoot("Interventi")>
Public Class clCollezioneInterventi
    Inherits System.Collections.Generic.List(Of clIntervento)
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overloads Sub Add(ByVal item As clIntervento)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As clIntervento
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clIntervento)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As clIntervento) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Fetches the item at the index, then removes the first entry equal to it. clIntervento does
    ''' not override Equals, so this is reference equality. An out-of-range index raises an error
    ''' that is skipped, so nothing is removed.
    ''' </summary>
    Public Overloads Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub

    ''' <summary>
    ''' Linear scan returning the first item whose GUID matches exactly (case-sensitive), or Nothing
    ''' when none matches, including on an empty list.
    ''' </summary>
    Public Function Find(ByVal Guid As String) As clIntervento
        For i As Integer = 0 To Me.Count - 1
            If Me(i).GUID = Guid Then Return Me(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends to the current contents rather than replacing them. Each pass relies on
    ''' clIntervento.ReadXml consuming its own end tag, so the reader lands on the next sibling.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "" Then reader.Read()
        If reader.Name = "Interventi" Then
            Dim itm As clIntervento

            reader.ReadStartElement("Interventi")
            Do While reader.Name = "Intervento"
                itm = New clIntervento
                itm.ReadXml(reader)
                Me.Add(itm)
            Loop
            If reader.Name = "Interventi" Then reader.ReadEndElement()
        End If
    End Sub ' ReadXml

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Interventi")
        For i As Integer = 0 To Me.Count - 1
            Me.Item(i).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Builds a new list holding the same clIntervento objects, not copies, so changing an item
    ''' through either list shows in both.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim coll As New clCollezioneInterventi()
        For Each itm As clIntervento In Me
            coll.Add(itm)
        Next
        Return coll
    End Function
End Class
