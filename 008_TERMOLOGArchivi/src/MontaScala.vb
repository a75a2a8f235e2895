' Describes one MontaScala transport element: enums and properties hold its use class, drive type,
' stops, control and lighting, plus numeric values, and the constructor sets the defaults. ReadXml
' and WriteXml map each property, including members not declared here, to child elements of a
' MontaScala element in one fixed order. Enums are stored as integers and doubles as
' period-separated text. GetNumCorse maps a use class to a fixed count.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports RensaTra.Serializzatore

<Serializable(), XmlRoot("MontaScala")>
Public Class MontaScala
    Inherits clElementoTrasporto
    Implements ICloneable

#Region "ENUMERAZIONI"

    ''' <summary>
    ''' Member order fixes the stored value: H1 is 0 through H4 is 3. WriteXml saves these integers
    ''' and ReadXml converts them back, so reordering the members changes the meaning of saved data.
    ''' </summary>
    Public Enum E_DESTINAZIONE_USO_SCALA
        <Description("1H - Edificio monofamiliare o servizio di accessibiltà pubblica in negozi pubblici")> H1
        <Description("2H - edifici non residenziali fino a 10 unità immobiliari. Frequenza d'uso bassa, ad esempio: uffici con operatività ridotta verso il pubblico, residenze per anziani, case famiglia fino a 10 camere, stazioni ferroviarie suburbane secondarie")> H2
        <Description("3H - edifici non residenziali fino a 20 unità immobiliari. Frequenza d'uso medio-bassa, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 4 piani di unica società con operatività ridotta verso il pubblico , residenze per anziani, case famiglia fino a 30 camere, edifici scolastici e biblioteche, stazioni ferroviarie principali")> H3
        <Description("4H - edifici non residenziali fino a 30 unità immobiliari. Frequenza d'uso media, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 6 piani di unica società con operatività ridotta verso il pubblico,  uffici fino a 4 piani di più società con operatività media verso il pubblico,  alberghi fino a 20 camere,  parcheggi, edifici per attività ricreative o sportive")> H4
    End Enum

    Public Enum E_TIPOLOGIA_MONTASCALE
        <Description("Impianti elettrico ad aderenza con argano")> IMPIANTI_ELETTRICO_AD_ADERENZA_CON_ARGANO
        <Description("Impianti elettrici ad argano agganciato")> IMPIANTI_ELETTRICI_AD_ARGANO_AGGANCIATO
        <Description("Impianti elettrico con gruppo motoriduttore a bordo")> IMPIANTI_ELETTRICO_CON_GRUPPO_MOTORIDUTTORE_A_BORDO
        <Description("Impianti idraulici")> IMPIANTI_IDRAULICI
    End Enum

    ''' <summary>
    ''' Saved as 0 or 1, and new instances start at DUE_FERMATE.
    ''' </summary>
    Public Enum E_NUMERO_FERMATE_MONTASCALE
        <Description("2 fermate")> DUE_FERMATE
        <Description("Più di 2 fermate")> PIU_DI_TRE_FERMATE
    End Enum

    Public Enum E_TIPOLOGIA_COMANDO_MONTASCALE
        <Description("Quadro di comando a relè e relative segnalazioni")> RELE
        <Description("Quadro di comando con microprocessore e relative segnalazioni")> MICROPROCESSORE
    End Enum

    Public Enum E_TIPOLOGIA_ILLUMINAZIONE_MONTASCALE
        <Description("Illuminazione con lampade a incandescenza tradizionali")> INCANDESCENZA
        <Description("Illuminazione con lampade fluorescenti tradizionali")> FLUORESCENTI_TRADIZIONALI
        <Description("Illuminazione con lampade fluorescenti ad alta efficienza")> FLUORESCENTI_ALTA_EFFICIENZA
        <Description("Illuminazione con lampade alogene")> ALOGENE
        <Description("Illuminazione a led")> LED
    End Enum
#End Region

#Region "PROPERTY"
    ''' <summary>
    ''' The short x100 to x119 names only take effect when the type goes through XmlSerializer. The
    ''' hand-written ReadXml and WriteXml ignore them and use the property names as element names.
    ''' </summary>
    <XmlAttribute("x100")> Public Property DestinazioneUso As E_DESTINAZIONE_USO_SCALA
    <XmlAttribute("x101")> Public Property Nasc As Integer
    <XmlAttribute("x102")> Public Property ManovraCollettiva As Boolean
    <XmlAttribute("x103")> Public Property Tipologia As E_TIPOLOGIA_MONTASCALE
    <XmlAttribute("x104")> Public Property PresenzaInverter As Boolean
    <XmlAttribute("x105")> Public Property Cd_input As Integer
    <XmlAttribute("x106")> Public Property N_stop As E_NUMERO_FERMATE_MONTASCALE
    <XmlAttribute("x107")> Public Property h As Double
    <XmlAttribute("x108")> Public Property P As Double
    <XmlAttribute("x109")> Public Property E_h_cm As Double
    <XmlAttribute("x110")> Public Property Z As Double
    <XmlAttribute("x111")> Public Property Z_perc As Double
    <XmlAttribute("x112")> Public Property k As Double
    <XmlAttribute("x113")> Public Property E_h_app_d As Double
    <XmlAttribute("x114")> Public Property TipologiaComando As E_TIPOLOGIA_COMANDO_MONTASCALE
    <XmlAttribute("x115")> Public Property E_h_ill_d As Double
    <XmlAttribute("x116")> Public Property TipologiaIlluminazione As E_TIPOLOGIA_ILLUMINAZIONE_MONTASCALE
    <XmlAttribute("x117")> Public Property SpegimentoIlluminazioneInSosta As Boolean
    <XmlAttribute("x118")> Public Property Chi As Double
    <XmlAttribute("x119")> Public Property E_h_altri_d As Double
#End Region


    ''' <summary>
    ''' DestinazioneUso is never assigned here, so it keeps the enum default H1 (0), and GetNumCorse
    ''' on a fresh instance gives 15. The other numeric fields start at zero, except h at 3, P at
    ''' 1000 and Nasc at 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Nome = "Nuovo montascala"
        Me.Nasc = 1
        Me.ManovraCollettiva = False
        Me.Tipologia = E_TIPOLOGIA_MONTASCALE.IMPIANTI_ELETTRICI_AD_ARGANO_AGGANCIATO
        Me.PresenzaInverter = False
        Me.N_stop = E_NUMERO_FERMATE_MONTASCALE.DUE_FERMATE
        Me.h = 3
        Me.P = 1000
        Me.Cd_input = 0
        Me.E_h_cm = 0
        Me.Z = 0
        Me.Z_perc = 0
        Me.k = 0
        Me.E_h_app_d = 0
        Me.TipologiaComando = E_TIPOLOGIA_COMANDO_MONTASCALE.RELE
        Me.E_h_ill_d = 0
        Me.TipologiaIlluminazione = E_TIPOLOGIA_ILLUMINAZIONE_MONTASCALE.ALOGENE
        Me.SpegimentoIlluminazioneInSosta = False
        Me.Chi = 0
        Me.E_h_altri_d = 0
    End Sub

    ''' <summary>
    ''' Delegates to Serializzatore.Clone with the concrete type. If that call raises, On Error
    ''' Resume Next makes the function return Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Clone(Me, GetType(MontaScala))
    End Function

    ''' <summary>
    ''' Reads only when the reader sits on a MontaScala element; otherwise nothing is consumed. Each
    ''' ReadElementString expects exactly that element next, so this order must match WriteXml.
    ''' Under On Error Resume Next, a statement that raises is skipped and its property keeps its
    ''' previous value.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        If reader.Name = "MontaScala" Then
            reader.ReadStartElement("MontaScala")

            Me.GUID = reader.ReadElementString("GUID")
            Me.Nome = reader.ReadElementString("Nome")
            Me.Descrizione = reader.ReadElementString("Descrizione")
            Me.Stato = reader.ReadElementString("Stato")
            Me.GUID_UI = reader.ReadElementString("GUID_UI")
            ' Enums arrive as integer text, for example "2" for H3. CInt followed by the implicit
            ' conversion restores the enum member.
            Me.DestinazioneUso = CInt(reader.ReadElementString("DestinazioneUso"))
            Me.Nasc = CInt(reader.ReadElementString("Nasc"))
            Me.ManovraCollettiva = CBool(reader.ReadElementString("ManovraCollettiva"))
            Me.Tipologia = CInt(reader.ReadElementString("Tipologia"))
            Me.PresenzaInverter = CBool(reader.ReadElementString("PresenzaInverter"))
            Me.Cd_input = CInt(reader.ReadElementString("Cd_input"))
            Me.N_stop = CInt(reader.ReadElementString("N_stop"))
            ' Val reads only a period as the decimal separator, whatever the culture, which
            ' matches Str in WriteXml. Trim removes the leading space Str adds before non-negative
            ' numbers, so " 1000.5" becomes 1000.5.
            Me.h = Val(Trim(reader.ReadElementString("h")))
            Me.P = Val(Trim(reader.ReadElementString("P")))
            Me.E_h_cm = Val(Trim(reader.ReadElementString("E_h_cm")))
            Me.Z = Val(Trim(reader.ReadElementString("Z")))
            Me.Z_perc = Val(Trim(reader.ReadElementString("Z_perc")))
            Me.k = Val(Trim(reader.ReadElementString("k")))
            Me.E_h_app_d = Val(Trim(reader.ReadElementString("E_h_app_d")))
            Me.TipologiaComando = CInt(reader.ReadElementString("TipologiaComando"))
            Me.E_h_ill_d = Val(Trim(reader.ReadElementString("E_h_ill_d")))
            Me.TipologiaIlluminazione = CInt(reader.ReadElementString("TipologiaIlluminazione"))
            Me.SpegimentoIlluminazioneInSosta = CBool(reader.ReadElementString("SpegimentoIlluminazioneInSosta"))
            Me.Chi = Val(Trim(reader.ReadElementString("Chi")))
            Me.E_h_altri_d = Val(Trim(reader.ReadElementString("E_h_altri_d")))
            ' These four members are not declared in this class but are read in the same fixed
            ' sequence as the rest.
            Me.AnnoInstallazione = Trim(reader.ReadElementString("AnnoInstallazione"))
            Me.AnnoUltimaManutenzione = Trim(reader.ReadElementString("AnnoUltimaManutenzione"))
            Me.Marca = reader.ReadElementString("Marca")
            Me.Modello = reader.ReadElementString("Modello")
            ' ID_Cened is optional on input, so elements written without it still load; WriteXml
            ' always emits it.
            If reader.Name = "ID_Cened" Then
                Me.ID_Cened = reader.ReadElementString("ID_Cened")
            End If
            ' Consumes the closing tag only when the reader is on it, which moves the reader past
            ' this element for the next item in a collection loop.
            If reader.Name = "MontaScala" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes exactly the elements, in exactly the order, that ReadXml expects. Enums and Booleans
    ''' go through implicit string conversion, which produces the integer value and True or False.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("MontaScala")

        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Stato", Me.Stato)
        writer.WriteElementString("GUID_UI", Me.GUID_UI)
        writer.WriteElementString("DestinazioneUso", Me.DestinazioneUso)
        writer.WriteElementString("Nasc", Me.Nasc)
        writer.WriteElementString("ManovraCollettiva", Me.ManovraCollettiva)
        writer.WriteElementString("Tipologia", Me.Tipologia)
        writer.WriteElementString("PresenzaInverter", Me.PresenzaInverter)
        writer.WriteElementString("Cd_input", Me.Cd_input)
        writer.WriteElementString("N_stop", Me.N_stop)
        ' Str uses a period under any culture, so h = 3.5 is written as " 3.5" and Val reads it
        ' back unchanged.
        writer.WriteElementString("h", Str(Me.h))
        writer.WriteElementString("P", Str(Me.P))
        writer.WriteElementString("E_h_cm", Str(Me.E_h_cm))
        writer.WriteElementString("Z", Str(Me.Z))
        writer.WriteElementString("Z_perc", Str(Me.Z_perc))
        writer.WriteElementString("k", Str(Me.k))
        writer.WriteElementString("E_h_app_d", Str(Me.E_h_app_d))
        writer.WriteElementString("TipologiaComando", Me.TipologiaComando)
        writer.WriteElementString("E_h_ill_d", Str(Me.E_h_ill_d))
        writer.WriteElementString("TipologiaIlluminazione", Me.TipologiaIlluminazione)
        writer.WriteElementString("SpegimentoIlluminazioneInSosta", Me.SpegimentoIlluminazioneInSosta)
        writer.WriteElementString("Chi", Str(Me.Chi))
        writer.WriteElementString("E_h_altri_d", Str(Me.E_h_altri_d))
        writer.WriteElementString("AnnoInstallazione", Me.AnnoInstallazione)
        writer.WriteElementString("AnnoUltimaManutenzione", Me.AnnoUltimaManutenzione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        writer.WriteElementString("ID_Cened", Me.ID_Cened)

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Fixed table by use class: H1 15, H2 35, H3 75, H4 130. Any value outside the four members,
    ''' such as an unchecked integer cast, falls through to 0. The function is Shared and needs no
    ''' instance.
    ''' </summary>
    Public Shared Function GetNumCorse(ByVal destinazione As E_DESTINAZIONE_USO_SCALA) As Integer
        Select Case destinazione
            Case E_DESTINAZIONE_USO_SCALA.H1
                Return 15
            Case E_DESTINAZIONE_USO_SCALA.H2
                Return 35
            Case E_DESTINAZIONE_USO_SCALA.H3
                Return 75
            Case E_DESTINAZIONE_USO_SCALA.H4
                Return 130
        End Select
        Return 0
    End Function

End Class
