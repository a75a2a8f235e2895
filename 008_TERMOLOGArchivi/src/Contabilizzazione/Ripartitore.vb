' Holds one Ripartitore record: a code, serial number, programming text and date, the Kc and Kq
' coefficients, mounting heights and distance, and three enum choices for installation, reading
' mode and temperature sensors. The record has two XML shapes. One uses the short r1 to r14 names
' of the XmlAttribute and XmlElement tags, which apply when XmlSerializer handles the type. The
' other uses the full element names that WriteXml writes and ReadXml reads back in the same fixed
' order. The shared RiempiCombo methods fill a combo with the Description text of each value of
' one enum, and Clone hands the copy to a shared serializer helper.
Imports System.Xml.Serialization

Namespace Contabilizzazione
<Serializable()> <XmlRoot("Ripartitore")> Public Class Ripartitore
Implements System.ICloneable
    ''' <summary>
    ''' The combo fill methods list values in Enum.GetValues order, which is ascending by value, so
    ''' for these enums starting at 0 with no gaps, a combo index equals the enum value.
    ''' </summary>
    Public Enum E_SENSORI_TEMP
        <System.ComponentModel.Description("Solo radiatore")> SOLO_RADIATORE = 0
        <System.ComponentModel.Description("Radiatore e ambiente")> RADIATORE_E_AMBIENTE = 1
    End Enum
    Public Enum E_TIPO_LETTURA
        <System.ComponentModel.Description("Lettura locale diretta da display")> LOCALE = 0
        <System.ComponentModel.Description("Lettura via radio locale")> RADIO = 1
        <System.ComponentModel.Description("Lettura via radio remota")> RADIO_REMOTA = 2
    End Enum
    Public Enum E_INSTALLAZIONE
        <System.ComponentModel.Description("Diretta su radiatore")> DIRETTA_SU_RADIATORE = 0
        <System.ComponentModel.Description("Su parete a sinistra")> SU_PARETE_RADIATORE_SINISTRA = 1
        <System.ComponentModel.Description("Su parete a destra")> SU_PARETE_RADIATORE_DESTRA = 2
        <System.ComponentModel.Description("Su parete adiacente a sinistra")> SU_PARETE_ADIACENTE_SINISTRA = 3
        <System.ComponentModel.Description("Su parete adiacente a destra")> SU_PARETE_ADIACENTE_DESTRA = 4
    End Enum

    ''' <summary>
    ''' These short names are used only when XmlSerializer processes the class; the class does not
    ''' implement IXmlSerializable, so XmlSerializer ignores the hand-written ReadXml and WriteXml.
    ''' </summary>
    <XmlAttribute("r1")> Public Property Kc As Double
    <XmlAttribute("r2")> Public Property Kq As Double
    <XmlAttribute("r3")> Public Property Codice As String
    <XmlElement("r4")> Public Property Anagrafica As TERMOLOG.Archivi.Elementi.MarcaTipoModello
    <XmlAttribute("r5")> Public Property AltezzaPosizioneSulRadiatore As Double
    <XmlAttribute("r6")> Public Property AltezzaMontaggio As Double
    <XmlAttribute("r7")> Public Property AltezzaRealeMontaggio As Double
    <XmlAttribute("r8")> Public Property DistanzaDaRadiatore As Double
    <XmlAttribute("r9")> Public Property Installazione As E_INSTALLAZIONE
    <XmlAttribute("r10")> Public Property Lettura As E_TIPO_LETTURA
    <XmlAttribute("r11")> Public Property SensoriTemperatura As E_SENSORI_TEMP
    <XmlAttribute("r12")> Public Property NumeroSerie As String
    <XmlAttribute("r13")> Public Property DataProgrammazione As Date
    <XmlAttribute("r14")> Public Property Programmazione As String
    Public ReadOnly Property Text As String
        Get
            Return Codice
        End Get

    End Property

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' A missing or out-of-order element raises an error that skips only that assignment,
        ' leaving the property at its previous value.
        On Error Resume Next
        If reader.Name = "Ripartitore" Then
            reader.ReadStartElement("Ripartitore")

            ' Anagrafica must be non-null here, which the constructor provides unless the property
            ' is later set to Nothing.
            Anagrafica.ReadXml(reader)
            Codice = reader.ReadElementString("Codice")
            Programmazione = reader.ReadElementString("Programmazione")
            ' DataProgrammazione is optional in the input and keeps its constructor value when
            ' absent. Only the text before the first space is parsed, so a value with a time part
            ' is cut down to its date.
            If reader.Name = "DataProgrammazione" Then
                Dim DataProgrammazione As String = reader.ReadElementString("DataProgrammazione")
                If DataProgrammazione.Contains(" ") Then DataProgrammazione = DataProgrammazione.Substring(0, DataProgrammazione.IndexOf(" "))
                ' CDate parses in the current culture, which must match the one ToShortDateString
                ' used when writing. The date is written and read as a local date.
                Me.DataProgrammazione = CDate(DataProgrammazione)
            End If
            NumeroSerie = reader.ReadElementString("NumeroSerie")
            ' The three enums are stored as their number text and turned back into values with
            ' CType, so renumbering an enum member changes the meaning of saved files.
            SensoriTemperatura = CType(reader.ReadElementString("SensoriTemperatura"), E_SENSORI_TEMP)
            Lettura = CType(reader.ReadElementString("Lettura"), E_TIPO_LETTURA)
            Installazione = CType(reader.ReadElementString("Installazione"), E_INSTALLAZIONE)


            ' Val reads a dot as the decimal separator whatever the culture and skips leading
            ' spaces, matching Str on write: Str(2.5) gives " 2.5" and Val reads it back as 2.5.
            DistanzaDaRadiatore = Val(reader.ReadElementString("DistanzaDaRadiatore"))
            AltezzaMontaggio = Val(reader.ReadElementString("AltezzaMontaggio"))
            AltezzaPosizioneSulRadiatore = Val(reader.ReadElementString("AltezzaPosizioneSulRadiatore"))
            AltezzaRealeMontaggio = Val(reader.ReadElementString("AltezzaRealeMontaggio"))

            Kc = Val(reader.ReadElementString("Kc"))
            Kq = Val(reader.ReadElementString("Kq"))


            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' Errors are swallowed here too, so if Anagrafica is Nothing its write is skipped and the
        ' remaining elements are still written.
        On Error Resume Next
        writer.WriteStartElement("Ripartitore")
        Anagrafica.WriteXml(writer)
        writer.WriteElementString("Codice", Codice)
        writer.WriteElementString("Programmazione", Programmazione)
        ' Only the short date is written, in the current culture, so the time of day is lost
        ' across a save and load.
        writer.WriteElementString("DataProgrammazione", DataProgrammazione.ToShortDateString)
        writer.WriteElementString("NumeroSerie", NumeroSerie)
        writer.WriteElementString("SensoriTemperatura", SensoriTemperatura)
        writer.WriteElementString("Lettura", Lettura)
        writer.WriteElementString("Installazione", Installazione)
        writer.WriteElementString("DistanzaDaRadiatore", Str(DistanzaDaRadiatore))
        writer.WriteElementString("AltezzaMontaggio", Str(AltezzaMontaggio))
        writer.WriteElementString("AltezzaPosizioneSulRadiatore", Str(AltezzaPosizioneSulRadiatore))
        writer.WriteElementString("AltezzaRealeMontaggio", Str(AltezzaRealeMontaggio))
        writer.WriteElementString("Kc", Str(Kc))
        writer.WriteElementString("Kq", Str(Kq))

        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Ripartitore))
    End Function


    ''' <summary>
    ''' BeginUpdate suppresses redrawing while the items are replaced; because errors resume at the
    ''' next statement, EndUpdate still runs if an item fails to add.
    ''' </summary>
    Public Shared Sub RiempiCombo_SENSORI_TEMP(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        Dim Itera = [Enum].GetValues(GetType(Contabilizzazione.Ripartitore.E_SENSORI_TEMP)).GetEnumerator
        While Itera.MoveNext
            Dim _Enum As Contabilizzazione.Ripartitore.E_SENSORI_TEMP = CType(Itera.Current, Contabilizzazione.Ripartitore.E_SENSORI_TEMP)
            combo.Items.Add(GetEnumDescription(_Enum))
        End While
        combo.EndUpdate()
    End Sub
    Public Shared Sub RiempiCombo_TIPO_LETTURA(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        Dim Itera = [Enum].GetValues(GetType(Contabilizzazione.Ripartitore.E_TIPO_LETTURA)).GetEnumerator
        While Itera.MoveNext
            Dim _Enum As Contabilizzazione.Ripartitore.E_TIPO_LETTURA = CType(Itera.Current, Contabilizzazione.Ripartitore.E_TIPO_LETTURA)
            combo.Items.Add(GetEnumDescription(_Enum))
        End While
        combo.EndUpdate()
    End Sub
    Public Shared Sub RiempiCombo_INSTALLAZIONE(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        Dim Itera = [Enum].GetValues(GetType(Contabilizzazione.Ripartitore.E_INSTALLAZIONE)).GetEnumerator
        While Itera.MoveNext
            Dim _Enum As Contabilizzazione.Ripartitore.E_INSTALLAZIONE = CType(Itera.Current, Contabilizzazione.Ripartitore.E_INSTALLAZIONE)
            combo.Items.Add(GetEnumDescription(_Enum))
        End While
        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Anagrafica is created here so ReadXml and WriteXml can call into it; the other assignments
    ''' set the values a new record starts with.
    ''' </summary>
    Public Sub New()
        Anagrafica = New TERMOLOG.Archivi.Elementi.MarcaTipoModello
        Programmazione = ""
        DataProgrammazione = Now
        NumeroSerie = ""
        SensoriTemperatura = E_SENSORI_TEMP.SOLO_RADIATORE
        Lettura = E_TIPO_LETTURA.LOCALE
        Installazione = E_INSTALLAZIONE.DIRETTA_SU_RADIATORE
        DistanzaDaRadiatore = 0
        AltezzaMontaggio = 0
        AltezzaPosizioneSulRadiatore = 75
        Codice = ""
        Kc = 0
        Kq = 0
        AltezzaRealeMontaggio = 0
    End Sub

End Class
End Namespace
