' Holds one valve record: identifiers, text, pipe data, position, type and pipe material as enums,
' a nested MarcaTipoModello, and the Kv and Fi numbers. XmlSerializer stores it under root
' "Valvola", with each property under the short name v1 to v13. ReadXml and WriteXml are plain
' public methods that the class does not wire to IXmlSerializable, and they use a separate
' element-based layout. Clone delegates to Serializzatore. Shared helpers fill combo boxes with
' enum descriptions so that each item's index equals its enum value.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports RensaTra.Serializzatore
Imports TERMOLOG.Archivi.Elementi

Namespace Contabilizzazione
<Serializable()>
<System.Xml.Serialization.XmlRoot("Valvola")>
Public Class ValvolaDetentore
    Implements ICloneable

#Region "Enumerazioni"
    ''' <summary>
    ''' Values are implicit, so SINISTRA is 0 and DESTRA is 1. These integers are what WriteXml
    ''' writes and what a combo index maps to.
    ''' </summary>
    Enum E_POSIZIONE_VALVOLADETENTORE
        <Description("Sinistra")> SINISTRA
        <Description("Destra")> DESTRA
    End Enum
    Enum E_TIPOLOGIA_VALVOLADETENTORE
        <Description("Dritta")> DRITTA
        <Description("A squadra")> ASQUADRA
    End Enum
    Enum E_MATERIALE_TUBO
        <Description("Rame")> RAME
        <Description("Ferro")> FERRO
        <Description("Plastica")> PLASTICA
    End Enum
#End Region


#Region "PROPERTY"

    ''' <summary>
    ''' The v1 to v13 names are the stored names. Renaming one means existing files no longer fill
    ''' that property.
    ''' </summary>
    <XmlAttribute("v1")> Public Property GUID As String
    <XmlAttribute("v2")> Public Property Immagine As String
    <XmlAttribute("v3")> Public Property Nome As String
    <XmlAttribute("v4")> Public Property Descrizione As String
    <XmlAttribute("v5")> Public Property LunghezzaTubo As Double
    <XmlAttribute("v6")> Public Property DiametroTubo As String
    <XmlAttribute("v7")> Public Property MaterialeTubo As E_MATERIALE_TUBO
    <XmlAttribute("v8")> Public Property Tipologia As E_TIPOLOGIA_VALVOLADETENTORE
    <XmlAttribute("v9")> Public Property Posizione As E_POSIZIONE_VALVOLADETENTORE


    ''' <summary>
    ''' Stored as a child element because MarcaTipoModello is a complex type.
    ''' </summary>
    <XmlElement("v10")> Public Property Anagrafica As MarcaTipoModello
    <XmlAttribute("v11")> Public Property Diametro As String
    <XmlAttribute("v12")> Public Property Kv As Double
    <XmlAttribute("v13")> Public Property Fi As Double

#End Region

#Region "IMPLEMENT ICLONEABLE"
    ''' <summary>
    ''' Does anything only when the reader is on a ValvolaDetentore element, otherwise the reader is
    ''' left where it is. ReadElementString reads in sequence, so elements must come in exactly the
    ''' order WriteXml writes them. Anagrafica must already exist, which the constructor ensures.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        If reader.Name = "ValvolaDetentore" Then
            reader.ReadStartElement("ValvolaDetentore")
            Nome = reader.ReadElementString("Nome")
            Descrizione = reader.ReadElementString("Descrizione")
            Immagine = reader.ReadElementString("Immagine")
            GUID = reader.ReadElementString("GUID")
            Anagrafica.ReadXml(reader)
            ' Text such as "1" becomes DESTRA through CInt. Text that is not numeric throws.
            Posizione = CInt(reader.ReadElementString("Posizione"))
            Tipologia = CInt(reader.ReadElementString("Tipologia"))
            MaterialeTubo = CInt(reader.ReadElementString("MaterialeTubo"))
            DiametroTubo = reader.ReadElementString("DiametroTubo")
            ' Val skips spaces and reads a dot decimal. Str(2.5) writes " 2.5" and Val reads it
            ' back as 2.5.
            LunghezzaTubo = Val(reader.ReadElementString("LunghezzaTubo"))
            Diametro = reader.ReadElementString("Diametro")
            ' Kv is stored under the element name "K".
            Kv = Val(reader.ReadElementString("K"))
            Fi = Val(reader.ReadElementString("Fi"))
            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter)
        ' A write that fails is skipped and the remaining writes still run.
        On Error Resume Next
        writer.WriteStartElement("ValvolaDetentore")
        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Immagine", Immagine)
        writer.WriteElementString("GUID", GUID)
        Anagrafica.WriteXml(writer)
        ' Enums are written as their integer value, the form ReadXml expects.
        writer.WriteElementString("Posizione", CStr(CInt(Posizione)))
        writer.WriteElementString("Tipologia", CStr(CInt(Tipologia)))
        writer.WriteElementString("MaterialeTubo", CStr(CInt(MaterialeTubo)))
        writer.WriteElementString("DiametroTubo", DiametroTubo)
        writer.WriteElementString("LunghezzaTubo", Str(LunghezzaTubo))
        writer.WriteElementString("Diametro", Diametro)
        writer.WriteElementString("K", Str(Kv))
        writer.WriteElementString("Fi", Str(Fi))
        writer.WriteEndElement()
    End Sub
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Serializzatore.Clone(Me, GetType(ValvolaDetentore))
    End Function

#End Region

#Region "CARICA COMBO"

    ''' <summary>
    ''' Fi is not assigned here and stays 0.
    ''' </summary>
    Sub New()
        Nome = ""
        Descrizione = ""
        Immagine = ""
        ' XmlSerializer runs this constructor before setting attributes, so a stored v1 replaces
        ' this new GUID.
        GUID = System.Guid.NewGuid().ToString()
        Anagrafica = New MarcaTipoModello
        Posizione = E_POSIZIONE_VALVOLADETENTORE.DESTRA
        Tipologia = E_TIPOLOGIA_VALVOLADETENTORE.DRITTA
        MaterialeTubo = E_MATERIALE_TUBO.FERRO
        DiametroTubo = "10"
        LunghezzaTubo = 0
        Diametro = "10"
        Kv = 0
    End Sub
    ''' <summary>
    ''' Clears the combo first so repeated calls leave no duplicates. Items follow enum declaration
    ''' order, so the selected index converts directly to the enum.
    ''' </summary>
    Public Shared Sub RiempiCombo_POSIZIONE(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim num As E_POSIZIONE_VALVOLADETENTORE
        combo.BeginUpdate()
        combo.Items.Clear()
        For Each num In [Enum].GetValues(GetType(E_POSIZIONE_VALVOLADETENTORE))
            combo.Items.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(num))
        Next
        combo.EndUpdate()
    End Sub

    Public Shared Sub RiempiCombo_TIPOLOGIA(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim num As E_TIPOLOGIA_VALVOLADETENTORE
        combo.BeginUpdate()
        combo.Items.Clear()
        For Each num In [Enum].GetValues(GetType(E_TIPOLOGIA_VALVOLADETENTORE))
            combo.Items.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(num))
        Next
        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Gives three items, Rame at index 0, Ferro at 1 and Plastica at 2, matching the enum values.
    ''' </summary>
    Shared Sub RiempiCombo_MATERIALE_TUBO(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim num As E_MATERIALE_TUBO
        combo.BeginUpdate()
        combo.Items.Clear()
        For Each num In [Enum].GetValues(GetType(E_MATERIALE_TUBO))
            combo.Items.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(num))
        Next
        combo.EndUpdate()
    End Sub

#End Region

End Class
End Namespace
