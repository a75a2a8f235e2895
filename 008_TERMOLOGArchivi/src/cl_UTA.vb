' Holds the settings of one air-handling unit: the service it gives (heating, cooling or both),
' heat recovery, return and supply fans, pre/post heating and pre-cooling coils, humidification
' and dehumidification, plus identifiers linking it to other records. Shared helpers turn the
' service and coil enums into Italian display strings and back. Read-only properties derive flags
' such as heating-only or electric from Servizio and the coil types. The data has two XML forms:
' XmlSerializer attributes with short names x1 to x28, and hand-written ReadXml/WriteXml with full
' element names in a fixed sequence. Clone hands the instance to the Serializzatore helper.
Imports RensaTra
Imports System.ComponentModel

<System.Serializable()> _
<System.Xml.Serialization.XmlRootAttribute("UTA")> _
Public Class cl_UTA
    Implements ICloneable

    ''' <summary>
    ''' WriteXml stores these numeric values with Str and ReadXml reads them back with Val, so
    ''' renumbering the members changes the meaning of saved files. Servizio_DaEnum_aString shows H
    ''' as heating, C as cooling and HC as both.
    ''' </summary>
    Public Enum E_SERVIZIO_UTA
        H = 0
        C = 1
        HC = 2
    End Enum


    ''' <summary>
    ''' Turns a zero-based index into a one-based name: nUTA = 0 gives "UTA1", nUTA = 2 gives
    ''' "UTA3". If nUTA + 1 overflows, On Error Resume Next swallows the error and the function
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function CreaNome_Default(ByVal nUTA As Integer) As String
        On Error Resume Next
        CreaNome_Default = "UTA" + (nUTA + 1).ToString
    End Function

    ''' <summary>
    ''' A value outside the two enum members matches no Case, so the function returns Nothing. The
    ''' texts match the Description attributes on E_TIPO_BATTERIA_RISC, so a label change must be
    ''' made in both places.
    ''' </summary>
    Public Shared Function TipoBatteriaRisc_daEnum_aStringa(ByVal tipo As E_TIPO_BATTERIA_RISC) As String
        On Error Resume Next
        Select Case tipo
            Case E_TIPO_BATTERIA_RISC.ACQUA
                TipoBatteriaRisc_daEnum_aStringa = "Ad acqua o espansione diretta"
            Case E_TIPO_BATTERIA_RISC.ELETTRICA
                TipoBatteriaRisc_daEnum_aStringa = "Elettrica"
        End Select
    End Function
    ''' <summary>
    ''' As for the heating coil: an unlisted value returns Nothing, and the texts repeat the
    ''' Description attributes of E_TIPO_BATTERIA_RAFF.
    ''' </summary>
    Public Shared Function TipoBatteriaRaff_daEnum_aStringa(ByVal tipo As E_TIPO_BATTERIA_RAFF) As String
        On Error Resume Next
        Select Case tipo
            Case E_TIPO_BATTERIA_RAFF.ACQUA
                TipoBatteriaRaff_daEnum_aStringa = "Ad acqua"
            Case E_TIPO_BATTERIA_RAFF.ELETTRICA
                TipoBatteriaRaff_daEnum_aStringa = "Elettrica"
        End Select
    End Function

    ''' <summary>
    ''' Both sides are lowered before comparing, so the match ignores case: "RISCALDAMENTO" gives H.
    ''' An unmatched string reaches the empty Case Else and returns the enum default 0, which is H.
    ''' Labels from Servizio_Stringa, such as "Solo RISCALDAMENTO", are not among the cases and so
    ''' also come back as H.
    ''' </summary>
    Public Shared Function Servizio_DaString_aEnum(ByVal s As String) As cl_UTA.E_SERVIZIO_UTA
        On Error Resume Next
        Select Case s.ToLower
            Case "Riscaldamento".ToLower
                Servizio_DaString_aEnum = cl_UTA.E_SERVIZIO_UTA.H
            Case "Raffrescamento".ToLower
                Servizio_DaString_aEnum = cl_UTA.E_SERVIZIO_UTA.C
            Case "Riscaldamento e Raffrescamento".ToLower
                Servizio_DaString_aEnum = cl_UTA.E_SERVIZIO_UTA.HC
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Each label returned here is one that Servizio_DaString_aEnum accepts, so a round trip
    ''' through both functions gives back the same value.
    ''' </summary>
    Public Shared Function Servizio_DaEnum_aString(ByVal e As E_SERVIZIO_UTA) As String
        On Error Resume Next
        Select Case e

            Case cl_UTA.E_SERVIZIO_UTA.H
                Servizio_DaEnum_aString = "Riscaldamento"
            Case cl_UTA.E_SERVIZIO_UTA.C
                Servizio_DaEnum_aString = "Raffrescamento"
            Case cl_UTA.E_SERVIZIO_UTA.HC
                Servizio_DaEnum_aString = "Riscaldamento e Raffrescamento"
        End Select

    End Function

    ''' <summary>
    ''' Every instance gets a fresh GUID string. The name is always "UTA1", whatever the number of
    ''' units; CreaNome_Default builds numbered names.
    ''' </summary>
    Public Sub New(ByVal _Servizio As cl_UTA.E_SERVIZIO_UTA)

        MyBase.New()
        On Error Resume Next

        GUID = System.Guid.NewGuid.ToString()
        Me.Servizio = _Servizio
        Nome = "UTA1"
    End Sub

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor. Servizio keeps its default 0 (H). When
    ''' deserializing, the stored x1 and x2 attributes then overwrite the GUID and name set here.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        On Error Resume Next
        GUID = System.Guid.NewGuid.ToString()
        Nome = "UTA1"

    End Sub


    ''' <summary>
    ''' The "" initializer runs before the constructor body, which then replaces it with a new GUID.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute("x1")> _
    Public Property GUID() As String = ""

    <System.Xml.Serialization.XmlAttributeAttribute("x2")> _
    Public Property Nome() As String = ""


    <System.Xml.Serialization.XmlAttributeAttribute("x3")> _
    Public Property GUID_SI_H() As String = ""

    <System.Xml.Serialization.XmlAttributeAttribute("x4")> _
    Public Property GUID_SI_C() As String = ""

    ''' <summary>
    ''' Has no initializer, so it is 0 (H) unless a constructor or a reader sets it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute("x5")> _
    Public Property Servizio() As E_SERVIZIO_UTA

    ''' <summary>
    ''' ReadXml overwrites this only when a Stato element is present, so a file without one keeps
    ''' this default.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute("x6")> _
    Public Property Stato() As String = "STATODIFATTO"


    ''' <summary>
    ''' Written to XML as its integer through Str. The Description texts repeat what
    ''' TipoBatteriaRisc_daEnum_aStringa returns.
    ''' </summary>
    Public Enum E_TIPO_BATTERIA_RISC
        <Description("Ad acqua o espansione diretta")> ACQUA = 0
        <Description("Elettrica")> ELETTRICA = 1
    End Enum
    Public Enum E_TIPO_BATTERIA_RAFF
        <Description("Ad acqua")> ACQUA = 0
        <Description("Elettrica")> ELETTRICA = 1
    End Enum

    ''' <summary>
    ''' XmlIgnore keeps these result objects out of XmlSerializer output, and ReadXml/WriteXml do
    ''' not touch them either. Each new instance starts with its own empty output objects.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public OUT_H As New cl_UTA_H_OUTPUT
    <System.Xml.Serialization.XmlIgnore()> _
    Public OUT_C As New cl_UTA_C_OUTPUT
    <System.Xml.Serialization.XmlAttributeAttribute("x7")> _
    Public Property boolRecuperoCalore() As Boolean
    <System.Xml.Serialization.XmlAttributeAttribute("x8")> _
    Public Property RecuperoCalore_PortataNom() As Double

    <System.Xml.Serialization.XmlAttributeAttribute("x9")> _
    Public Property boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308() As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute("x10")> _
    Public Property RecuperoCalore_PercEfficienzaNom() As Double
    ''' <summary>
    ''' VB's upper bound 6 gives seven slots, indexes 0 to 6. XmlSerializer writes them as seven
    ''' repeated x11 elements with no wrapper, and WriteXml writes seven
    ''' RecuperoCalore_ValoriRendimenti elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("x11")> _
    Public RecuperoCalore_ValoriRendimenti(6) As Double

    <System.Xml.Serialization.XmlAttributeAttribute("x12")> _
    Public Property boolVentilatoreRipresa() As Boolean
    <System.Xml.Serialization.XmlAttributeAttribute("x13")> _
    Public Property VentilatoreRipresa_PortataNom() As Double
    <System.Xml.Serialization.XmlAttributeAttribute("x14")> _
    Public Property VentilatoreRipresa_AssEle() As Double

    <System.Xml.Serialization.XmlAttributeAttribute("x15")> _
    Public Property VentilatoreRipresa_PercPotenzaEffettiva() As Double

    <System.Xml.Serialization.XmlAttributeAttribute("x16")> _
    Public Property boolVentilatoreMandata() As Boolean
    <System.Xml.Serialization.XmlAttributeAttribute("x17")> _
    Public Property VentilatoreMandata_PortataNom() As Double
    <System.Xml.Serialization.XmlAttributeAttribute("x18")> _
    Public Property VentilatoreMandata_AssEle() As Double
    <System.Xml.Serialization.XmlAttributeAttribute("x19")> _
    Public Property VentilatoreMandata_PercPotenzaEffettiva() As Double
    <System.Xml.Serialization.XmlAttributeAttribute("x20")> _
    Public Property boolPrePostRiscaldamento() As Boolean
    <System.Xml.Serialization.XmlAttributeAttribute("x21")> _
    Public Property PrePostRiscaldamento_Tipo() As E_TIPO_BATTERIA_RISC
    <System.Xml.Serialization.XmlAttributeAttribute("x22")> _
    Public Property boolPreRaffrescamento() As Boolean
    <System.Xml.Serialization.XmlAttributeAttribute("x23")> _
    Public Property PreRaffrescamento_Tipo() As E_TIPO_BATTERIA_RAFF
    <System.Xml.Serialization.XmlAttributeAttribute("x24")> _
    Public Property PortataAriaRichiesta_Raff() As Double
    ''' <summary>
    ''' ND = 0 is the value a new instance or an unread element leaves in tipoUmidificazione.
    ''' </summary>
    Public Enum E_TIPO_UMIDIFICAZIONE
        <Description("Non dichiarato")> ND = 0
        <Description("Elettrodi immersi nell'acqua o resistenza elettrica")> Elettrodi = 1
        <Description("Sistema a ugelli")> Ugelli = 2
    End Enum
    <System.Xml.Serialization.XmlAttributeAttribute("x25")> _
    Public Property boolUmidificazione() As Boolean
    ''' <summary>
    ''' The default 93 stays when the XML has no matching attribute or element.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute("x26")> _
    Public Property Umidificazione_EfficienzaUmidificatore() As Double = 93

    <System.Xml.Serialization.XmlAttributeAttribute("x27")> _
    Public Property tipoUmidificazione() As E_TIPO_UMIDIFICAZIONE = E_TIPO_UMIDIFICAZIONE.ND
    <System.Xml.Serialization.XmlAttributeAttribute("x28")> _
    Public Property boolDeUmidificazione() As Boolean

    ''' <summary>
    ''' With no setter, XmlSerializer leaves this derived label out of the x-attribute form.
    ''' </summary>
    Public ReadOnly Property TipoPreriscStringa As String
        Get
            Return TipoBatteriaRisc_daEnum_aStringa(PrePostRiscaldamento_Tipo)
        End Get
    End Property

    Public ReadOnly Property TipoPreraffStringa As String
        Get
            Return TipoBatteriaRaff_daEnum_aStringa(PreRaffrescamento_Tipo)
        End Get
    End Property

    ''' <summary>
    ''' Anything other than H or C reaches the final Return: HC, and also an out-of-range integer
    ''' read through Val.
    ''' </summary>
    Public ReadOnly Property Servizio_Stringa As String
        Get
            Select Case Servizio
                Case E_SERVIZIO_UTA.H
                    Return "Solo RISCALDAMENTO"
                Case E_SERVIZIO_UTA.C
                    Return "Solo RAFFRESCAMENTO"
            End Select
            Return "RISCALDAMENTO e RAFFRESCAMENTO"
        End Get
    End Property
    ''' <summary>
    ''' Serve_H and Serve_C are both true for HC, so this is true only when Servizio is H.
    ''' </summary>
    Public ReadOnly Property Serve_SoloH As Boolean
        Get
            Return Serve_H And Not Serve_C
        End Get
    End Property
    Public ReadOnly Property Serve_SoloC As Boolean
        Get
            Return Serve_C And Not Serve_H
        End Get
    End Property
    ''' <summary>
    ''' Servizio values outside 0 to 2 make both this and Serve_C false, and so Elettrica false too.
    ''' </summary>
    Public ReadOnly Property Serve_H As Boolean
        Get
            Return Servizio = E_SERVIZIO_UTA.H Or Servizio = E_SERVIZIO_UTA.HC
        End Get
    End Property

    Public ReadOnly Property Serve_C As Boolean
        Get
            Return Servizio = E_SERVIZIO_UTA.C Or Servizio = E_SERVIZIO_UTA.HC
        End Get
    End Property

    ''' <summary>
    ''' Heating is checked first, so for HC only the heating coil decides. HC with an electric
    ''' heater and water cooling gives True; HC with water heating and electric cooling gives False.
    ''' </summary>
    Public ReadOnly Property Elettrica As Boolean
        Get
            If Serve_H Then
                Return PrePostRiscaldamento_Tipo = E_TIPO_BATTERIA_RISC.ELETTRICA
            ElseIf Serve_C Then
                Return PreRaffrescamento_Tipo = E_TIPO_BATTERIA_RAFF.ELETTRICA
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' Does nothing unless the reader sits on a UTA element. After that, each property is read only
    ''' when the current node has exactly the expected name. A missing element is skipped and its
    ''' property keeps its earlier value. Elements are recognised only in the sequence checked here,
    ''' which is the sequence WriteXml writes.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' Any failure, such as an unexpected node, is swallowed and reading resumes at the next
        ' statement, so the object can end up partly filled.
        On Error Resume Next

        If reader.Name = "UTA" Then

            reader.ReadStartElement("UTA")

            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
            ' Val parses the text with '.' as the decimal point and ignores the leading space that
            ' Str writes: " 2" gives 2, which becomes HC by implicit conversion to the enum.
            If reader.Name = "Servizio" Then Servizio = Val(reader.ReadElementString("Servizio"))


            If reader.Name = "GUID_SI_H" Then GUID_SI_H = reader.ReadElementString("GUID_SI_H")
            If reader.Name = "GUID_SI_C" Then GUID_SI_C = reader.ReadElementString("GUID_SI_C")

            If reader.Name = "Stato" Then Stato = reader.ReadElementString("Stato")

            ' The element text is converted to Boolean by VB's string conversion, so text such as
            ' "True" or "False" is expected.
            If reader.Name = "boolRecuperoCalore" Then boolRecuperoCalore = reader.ReadElementString("boolRecuperoCalore")
            If reader.Name = "RecuperoCalore_PortataNom" Then RecuperoCalore_PortataNom = Val(reader.ReadElementString("RecuperoCalore_PortataNom"))
            If reader.Name = "boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308" Then boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308 = reader.ReadElementString("boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308")
            If reader.Name = "RecuperoCalore_PercEfficienzaNom" Then RecuperoCalore_PercEfficienzaNom = Val(reader.ReadElementString("RecuperoCalore_PercEfficienzaNom"))
            ' Reads up to seven same-named elements into indexes 0 to 6 in order. If fewer are
            ' present, the remaining indexes keep their current values.
            For i = 0 To 6
                If reader.Name = "RecuperoCalore_ValoriRendimenti" Then RecuperoCalore_ValoriRendimenti(i) = Val(reader.ReadElementString("RecuperoCalore_ValoriRendimenti"))
            Next

            If reader.Name = "boolVentilatoreRipresa" Then boolVentilatoreRipresa = reader.ReadElementString("boolVentilatoreRipresa")

            If reader.Name = "VentilatoreRipresa_PortataNom" Then VentilatoreRipresa_PortataNom = Val(reader.ReadElementString("VentilatoreRipresa_PortataNom"))
            If reader.Name = "VentilatoreRipresa_AssEle" Then VentilatoreRipresa_AssEle = Val(reader.ReadElementString("VentilatoreRipresa_AssEle"))
            If reader.Name = "VentilatoreRipresa_PercPotenzaEffettiva" Then VentilatoreRipresa_PercPotenzaEffettiva = Val(reader.ReadElementString("VentilatoreRipresa_PercPotenzaEffettiva"))


            If reader.Name = "boolVentilatoreMandata" Then boolVentilatoreMandata = reader.ReadElementString("boolVentilatoreMandata")

            If reader.Name = "VentilatoreMandata_PortataNom" Then VentilatoreMandata_PortataNom = Val(reader.ReadElementString("VentilatoreMandata_PortataNom"))
            If reader.Name = "VentilatoreMandata_AssEle" Then VentilatoreMandata_AssEle = Val(reader.ReadElementString("VentilatoreMandata_AssEle"))
            If reader.Name = "VentilatoreMandata_PercPotenzaEffettiva" Then VentilatoreMandata_PercPotenzaEffettiva = Val(reader.ReadElementString("VentilatoreMandata_PercPotenzaEffettiva"))


            ' ELEMENTI UTA 

            '  - GUID Uni_UTA a cui è associata
            '  - Nome 
            '  - GUID_SI_H e GUID_SI_C di riferimento (servizio invernale/estivo della centrale)
            '  - Stato (Disegnato - Dichiarato)
            If reader.Name = "boolPrePostRiscaldamento" Then boolPrePostRiscaldamento = reader.ReadElementString("boolPrePostRiscaldamento")
            If reader.Name = "PrePostRiscaldamento_Tipo" Then PrePostRiscaldamento_Tipo = Val(reader.ReadElementString("PrePostRiscaldamento_Tipo"))

            'boolPreRaffrescamento Integer | Boolean Se TRUE esiste preraffrescamento
            If reader.Name = "boolPreRaffrescamento" Then boolPreRaffrescamento = reader.ReadElementString("boolPreRaffrescamento")


            'PortataAriaRichiesta_Raff Double Portata aria richiesta in uscita dalla batteria di raffrescamento
            If reader.Name = "PortataAriaRichiesta_Raff" Then PortataAriaRichiesta_Raff = Val(reader.ReadElementString("PortataAriaRichiesta_Raff"))

            'PreRaffrescamento_Tipo Enum Tipo di batteria in postraffrescamento 
            '									(0) ad acqua | (1) elettriche | n.d.
            If reader.Name = "PreRaffrescamento_Tipo" Then PreRaffrescamento_Tipo = Val(reader.ReadElementString("PreRaffrescamento_Tipo"))


            'boolUmidificazione Integer | Boolean Se TRUE flag per indicare presenza umidificatore
            If reader.Name = "boolUmidificazione" Then boolUmidificazione = reader.ReadElementString("boolUmidificazione")

            ' Umidificazione_EfficienzaUmidificatore Double Efficienza umidificatore
            If reader.Name = "Umidificazione_EfficienzaUmidificatore" Then Umidificazione_EfficienzaUmidificatore = Val(reader.ReadElementString("Umidificazione_EfficienzaUmidificatore"))

            'TipoUm Double Tipo di umidificazione 
            '									(0) n.d. | (1) elettrodi immersi nell'acqua o resistenza elettrica | (2) sistema ugelli
            If reader.Name = "TipoUm" Then tipoUmidificazione = Val(reader.ReadElementString("TipoUm"))

            'boolDeUmidificazione Integer | Boolean Se TRUE flag per indicare presenza deumidificatore
            If reader.Name = "boolDeUmidificazione" Then boolDeUmidificazione = reader.ReadElementString("boolDeUmidificazione")


            'boolHoCircuito_GU Integer | Boolean Flag per indicare presenza circuito per produzione Acqua calda sanitaria
            If reader.Name = "boolHoCircuito_GU" Then reader.ReadElementString("boolHoCircuito_GU")

            'Aux_Waux_GU Double valore tipico su impositore: 298 Wh/l/g ripreso da getti tipici nella pagina della centrale (Q_pompa[Wh/l/gg])
            If reader.Name = "Aux_Waux_GU" Then Val(reader.ReadElementString("Aux_Waux_GU"))

            ''TUBAZIONI ''
            If reader.Name = "Tubazioni" Then
                ' The Tubazioni block is read into a temporary collection and then dropped. This
                ' consumes the block so the reader reaches the closing UTA tag; none of its
                ' content is kept on this object.
                Dim clc As New clCollezioneTubazioni
                clc.ReadXml(reader)
                clc = Nothing
            End If
            ' Consumes the closing UTA tag and leaves the reader on the node after it, for the
            ' caller to continue.
            reader.ReadEndElement()
        End If

    End Sub


    ''' <summary>
    ''' Writes one UTA element whose children follow the sequence ReadXml checks. The caller
    ''' positions the writer, since no document start is written here. Numbers go through Str, which
    ''' uses '.' whatever the culture and adds a leading space for non-negative values: 2.5 is
    ''' written as " 2.5", and Val reads it back as 2.5.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("UTA")

        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Nome", Nome)
        ' Str writes the enum's integer, for example HC as " 2", which ReadXml turns back into the
        ' enum with Val.
        writer.WriteElementString("Servizio", Str(Servizio))

        writer.WriteElementString("GUID_SI_H", GUID_SI_H)
        writer.WriteElementString("GUID_SI_C", GUID_SI_C)
        writer.WriteElementString("Stato", Stato)


        writer.WriteElementString("boolRecuperoCalore", Str(boolRecuperoCalore))
        writer.WriteElementString("RecuperoCalore_PortataNom", Str(RecuperoCalore_PortataNom))
        writer.WriteElementString("boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308", Str(boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308))

        writer.WriteElementString("RecuperoCalore_PercEfficienzaNom", Str(RecuperoCalore_PercEfficienzaNom))
        ' All seven elements share one name; ReadXml's loop depends on that name repeating seven
        ' times in a row.
        For i = 0 To 6
            writer.WriteElementString("RecuperoCalore_ValoriRendimenti", Str(RecuperoCalore_ValoriRendimenti(i)))
        Next

        writer.WriteElementString("boolVentilatoreRipresa", boolVentilatoreRipresa)
        writer.WriteElementString("VentilatoreRipresa_PortataNom", Str(VentilatoreRipresa_PortataNom))
        writer.WriteElementString("VentilatoreRipresa_AssEle", Str(VentilatoreRipresa_AssEle))
        writer.WriteElementString("VentilatoreRipresa_PercPotenzaEffettiva", Str(VentilatoreRipresa_PercPotenzaEffettiva))


        writer.WriteElementString("boolVentilatoreMandata", Str(boolVentilatoreMandata))
        writer.WriteElementString("VentilatoreMandata_PortataNom", Str(VentilatoreMandata_PortataNom))
        writer.WriteElementString("VentilatoreMandata_AssEle", Str(VentilatoreMandata_AssEle))
        writer.WriteElementString("VentilatoreMandata_PercPotenzaEffettiva", Str(VentilatoreMandata_PercPotenzaEffettiva))

        ' ELEMENTI UTA 

        '  - GUID Uni_UTA a cui è associata
        '  - Nome 
        '  - GUID_SI_H e GUID_SI_C di riferimento (servizio invernale/estivo della centrale)
        '  - Stato (Disegnato - Dichiarato)
        writer.WriteElementString("boolPrePostRiscaldamento", Str(boolPrePostRiscaldamento))
        ' The coil type goes out as its integer (ACQUA " 0", ELETTRICA " 1"), matching the Val
        ' read in ReadXml.
        writer.WriteElementString("PrePostRiscaldamento_Tipo", Str(PrePostRiscaldamento_Tipo))
        'boolPreRaffrescamento Integer | Boolean Se TRUE esiste preraffrescamento
        writer.WriteElementString("boolPreRaffrescamento", Str(boolPreRaffrescamento))

        'PortataAriaRichiesta_Raff Double Portata aria richiesta in uscita dalla batteria di raffrescamento
        writer.WriteElementString("PortataAriaRichiesta_Raff", Str(PortataAriaRichiesta_Raff))

        'PreRaffrescamento_Tipo Enum Tipo di batteria in postraffrescamento 
        '									(0) ad acqua | (1) elettriche | n.d.
        writer.WriteElementString("PreRaffrescamento_Tipo", Str(PreRaffrescamento_Tipo))

        'boolUmidificazione Integer | Boolean Se TRUE flag per indicare presenza umidificatore
        writer.WriteElementString("boolUmidificazione", Str(boolUmidificazione))

        'Umidificazione_EfficienzaUmidificatore Double Efficienza umidificatore
        writer.WriteElementString("Umidificazione_EfficienzaUmidificatore", Str(Umidificazione_EfficienzaUmidificatore))

        'TipoUm Double Tipo di umidificazione 
        '									(0) n.d. | (1) elettrodi immersi nell'acqua o resistenza elettrica | (2) sistema ugelli
        writer.WriteElementString("TipoUm", Str(tipoUmidificazione))

        'boolDeUmidificazione Integer | Boolean Se TRUE flag per indicare presenza deumidificatore
        writer.WriteElementString("boolDeUmidificazione", Str(boolDeUmidificazione))


        ' Closes the UTA element opened at the start of this method.
        writer.WriteEndElement()

    End Sub


    ''' <summary>
    ''' Passes this instance and its type to the Serializzatore helper. If that call fails, On Error
    ''' Resume Next leaves the result as Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Clone = Serializzatore.Serializzatore.Clone(Me, GetType(cl_UTA))
    End Function
End Class
