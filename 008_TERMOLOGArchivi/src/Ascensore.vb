' Holds one lift's input data as enum-typed and numeric properties on top of the fields inherited
' from clElementoTrasporto, and stores it through a hand-written WriteXml/ReadXml pair as an
' "Ascensore" element whose children come in one fixed order. Clone reuses that pair, writing the
' object to a temporary file and reading it back into a fresh instance, so a value is copied only
' if both methods handle it. The shared Get functions are standalone lookup tables. Each maps a
' use class, a load, a drive type, a control panel, a lighting type or a dotted case string to a
' number. Those built on Select Case yield 0 when the input matches no case.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

''' <summary>
''' The ReadXml and WriteXml methods below do not use the XmlRoot or the x1xx XmlAttribute names;
''' they write each value as a child element named after its property.
''' </summary>
<Serializable()>
<XmlRoot("Ascensore")>
Public Class Ascensore
    Inherits clElementoTrasporto
    Implements ICloneable

    ''' <summary>
    ''' Enum values are persisted by ordinal: WriteXml turns an enum into its numeric text and
    ''' ReadXml reads it back with CInt, so reordering or inserting members changes what saved files
    ''' mean. The same holds for every enum here; the Description texts are only labels.
    ''' </summary>
    Public Enum E_DESTINAZIONE_USO_ASCENSORE
        <Description("1A - edifici non residenziali fino a 4 unità immobiliari. Frequenza d'uso molto bassa, ad esempio: uffici con operatività ridotta verso il pubblico, stazioni ferroviarie suburbane secondarie")>
        A1
        <Description("2A - edifici non residenziali fino a 10 unità immobiliari. Frequenza d'uso bassa, ad esempio: uffici con operatività ridotta verso il pubblico, residenze per anziani, case famiglia fino a 10 camere, stazioni ferroviarie suburbane secondarie")>
        A2
        <Description("3A - edifici non residenziali fino a 20 unità immobiliari. Frequenza d'uso medio-bassa, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 4 piani di unica società con operatività ridotta verso il pubblico , residenze per anziani, case famiglia fino a 30 camere, edifici scolastici e biblioteche, stazioni ferroviarie principali")>
        A3
        <Description("4A - edifici non residenziali fino a 30 unità immobiliari. Frequenza d'uso media, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 6 piani di unica società con operatività ridotta verso il pubblico,  uffici fino a 4 piani di più società con operatività media verso il pubblico,  alberghi fino a 20 camere,  parcheggi, edifici per attività ricreative o sportive")>
        A4
        <Description("5A - edifici non residenziali fino a 50 unità immobiliari. Frequenza d'uso medo-alta, ad esempio: uffici fino a 10 piani,  alberghi fino a 40 camere,  piccoli ospedali,  aeroporti,  università, centri commerciali")>
        A5
        <Description("6A - edifici non residenziali con più di 50 unità immobiliari. Frequenza d'uso alta, ad esempio: uffici con più di 10 piani, alberghi con più di 40 camere, ospedali")>
        A6
        <Description("7A - edifici con più di 100 metri di altezza. Frequenza d'uso molto alta")>
        A7
    End Enum

    ''' <summary>
    ''' The bands match the thresholds in GetClassificazionePerPortata: each member's ordinal plus
    ''' one is that function's class, for example TRA_480_e_800 (ordinal 2) is class 3.
    ''' GetCaricoMedioSupportoCarico is keyed by this enum.
    ''' </summary>
    Public Enum E_PORTATA
        <Description("Portata ≤ 400 kg")>
        MAX_400
        <Description("Portata > 400 kg e ≤ 480 kg")>
        TRA_400_e_480
        <Description("Portata > 480 kg e ≤ 800 kg")>
        TRA_480_e_800
        <Description("Portata > 800 kg e ≤ 1000 kg")>
        TRA_800_e_1000
        <Description("Portata > 1000 kg")>
        MAGGIORE_1000
    End Enum

    ''' <summary>
    ''' Key for GetCoeffBilanciamento, GetCoeffRecuperoSalita and GetCoeffRecuperoDiscesa; the
    ''' counterweight type is the only one whose balancing coefficient is nonzero.
    ''' </summary>
    Public Enum E_TIPOLOGIA
        <Description("Impianti elettrici a fune con contrappeso")>
        IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
        <Description("Impianti elettrici a fune ad argano agganciato")>
        IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
        <Description("Impianti idraulici")>
        IMPIANTI_IDRAULICI
    End Enum

    Public Enum E_ARGANO
        <Description("Con argano")>
        CON_ARGANO
        <Description("Gearless")>
        GEARLESS
    End Enum

    Public Enum E_MASSA_BILANCIAMENTO
        <Description("Con massa di bilanciamento")>
        CON_MASSA
        <Description("Senza massa di bilanciamento")>
        SENZA_MASSA
    End Enum

    Public Enum E_NUMERO_FERMATE
        <Description("2 fermate")>
        DUE_FERMATE
        <Description("3 fermate")>
        TRE_FERMATE
        <Description("Più di 3 fermate")>
        PIU_DI_TRE_FERMATE
    End Enum

    Public Enum E_VELOCITA
        <Description("Velocità ≤ 1 m/s")>
        MINORE_UGUALE_1
        <Description("Velocità > 1 m/s e ≤ 1,6 m/s")>
        TRA_1_e_1_6
        <Description("Velocità > 1,6 m/s e ≤ 2,5 m/s")>
        TRA_1_6_e_2_5
        <Description("Velocità > 2,5 m/s e ≤ 5 m/s")>
        TRA_2_5_e_5
        <Description("Velocità > 5 m/s")>
        MAGGIORE_5
    End Enum

    Public Enum E_TIPOLOGIA_COMANDO
        <Description("Quadro di comando a relè e relative segnalazioni")>
        RELE
        <Description("Quadro di comando con microprocessore e relative segnalazioni")>
        MICROPROCESSORE
    End Enum

    ''' <summary>
    ''' Key for GetFabbEnSegnalazione.
    ''' </summary>
    Public Enum E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE
        <Description("Illuminazione con lampade a incandescenza tradizionali")>
        INCANDESCENZA
        <Description("Illuminazione con lampade fluorescenti tradizionali")>
        FLUORESCENTI_TRADIZIONALI
        <Description("Illuminazione con lampade fluorescenti ad alta efficienza")>
        FLUORESCENTI_ALTA_EFFICIENZA
        <Description("Illuminazione con lampade alogene")>
        ALOGENE
        <Description("Illuminazione a led")>
        LED
    End Enum

    <XmlAttribute("x100")>
    Public Property CodiceCatasto As String = ""
    <XmlAttribute("x101")>
    Public Property Potenza As Double = 0
    <XmlAttribute("x102")>
    Public Property DestinazioneUso As E_DESTINAZIONE_USO_ASCENSORE
    <XmlAttribute("x103")>
    Public Property Nasc As Integer
    <XmlAttribute("x104")>
    Public Property ManovraCollettiva As Boolean
    <XmlAttribute("x105")>
    Public Property Tipologia As E_TIPOLOGIA
    <XmlAttribute("x106")>
    Public Property PresenzaArgano As E_ARGANO
    <XmlAttribute("x107")>
    Public Property PresenzaMassaBilanciamento As E_MASSA_BILANCIAMENTO
    <XmlAttribute("x108")>
    Public Property PresenzaInverter As Boolean
    <XmlAttribute("x109")>
    Public Property EnergiaInverter As Double = 0
    <XmlAttribute("x110")>
    Public Property Cd_input As Integer
    <XmlAttribute("x111")>
    Public Property N_stop As E_NUMERO_FERMATE
    <XmlAttribute("x112")>
    Public Property h As Double
    <XmlAttribute("x113")>
    Public Property P As Double
    'Attenzione questa variabile rappresanta la variabile E_a del periodo su cui trasforato l'ascensore, alla fine andrà divisa per il numero dei periodi
    <XmlAttribute("x114")>
    Public Property E_a_cm As Double
    <XmlAttribute("x115")>
    Public Property ClasseVelocita As E_VELOCITA
    <XmlAttribute("x116")>
    Public Property Z As Double
    <XmlAttribute("x117")>
    Public Property Z_perc As Double
    <XmlAttribute("x118")>
    Public Property k As Double
    <XmlAttribute("x119")>
    Public Property E_a_app_d As Double
    <XmlAttribute("x120")>
    Public Property TipologiaComando As E_TIPOLOGIA_COMANDO
    <XmlAttribute("x121")>
    Public Property E_a_ill_d As Double
    <XmlAttribute("x122")>
    Public Property TipologiaIlluminazione As E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE
    <XmlAttribute("x123")>
    Public Property SpegimentoIlluminazioneInSosta As Boolean
    <XmlAttribute("x124")>
    Public Property Chi As Double
    <XmlAttribute("x125")>
    Public Property E_a_altri_d As Double
    <XmlElement("x126")>
    Public Fabb(11) As Double

    ''' <summary>
    ''' Fills the values a newly created lift starts with: hooked-winch rope type, with winch, no
    ''' balancing mass, two stops, lowest speed band, relay panel and halogen lighting. h and P
    ''' start at 3 and 1000, Nasc at 1, and the other numeric fields at 0.
    ''' </summary>
    Public Sub New()
        Nome = "Nuovo ascensore"
        Nasc = 1
        ManovraCollettiva = False
        Tipologia = E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
        PresenzaArgano = E_ARGANO.CON_ARGANO
        PresenzaInverter = False
        EnergiaInverter = 0
        PresenzaMassaBilanciamento = E_MASSA_BILANCIAMENTO.SENZA_MASSA
        N_stop = E_NUMERO_FERMATE.DUE_FERMATE
        h = 3
        P = 1000
        Cd_input = 0
        E_a_cm = 0
        ClasseVelocita = E_VELOCITA.MINORE_UGUALE_1
        Z = 0
        Z_perc = 0
        k = 0
        E_a_app_d = 0
        TipologiaComando = E_TIPOLOGIA_COMANDO.RELE
        E_a_ill_d = 0
        TipologiaIlluminazione = E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.ALOGENE
        SpegimentoIlluminazioneInSosta = False
        Chi = 0
        E_a_altri_d = 0

    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' GetTempFileName creates an empty file, and that same path is written, read and
        ' deleted here.
        Dim nome$ = System.IO.Path.GetTempFileName()
        ' With On Error Resume Next a failing step is skipped and execution goes on, so the method
        ' still returns the new Ascensore. Any field that could not be read keeps the value New
        ' gave it.
        On Error Resume Next
        Dim ws As XmlTextWriter = New XmlTextWriter(nome, Nothing)
        Me.WriteXml(ws)
        ws.Close()
        Dim nuovo As Ascensore = New Ascensore
        Dim rd As System.IO.StreamReader = New System.IO.StreamReader(nome)
        Dim wr As XmlTextReader = New XmlTextReader(rd)
        ' MoveToContent places the reader on the root element, which must be named "Ascensore" for
        ' ReadXml to read anything.
        wr.MoveToContent()
        nuovo.ReadXml(wr)
        wr.Close()
        rd.Close()
        ' Runs only after both readers are closed, because an open reader keeps the file in use.
        System.IO.File.Delete(nome)
        Return nuovo
    End Function

    ''' <summary>
    ''' Reads the element layout WriteXml produces. ReadElementString(name) needs the current
    ''' element to carry that name, so the children must arrive in exactly the order written. If the
    ''' reader is not on an "Ascensore" element, nothing is read.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "Ascensore" Then
            reader.ReadStartElement("Ascensore")
            Me.GUID = reader.ReadElementString("GUID")
            Me.Nome = reader.ReadElementString("Nome")
            Me.Descrizione = reader.ReadElementString("Descrizione")
            Me.Stato = reader.ReadElementString("Stato")
            Me.GUID_UI = reader.ReadElementString("GUID_UI")
            ' The stored text is the enum ordinal; CInt converts it and the implicit conversion
            ' turns it back into the enum, for example "3" becomes A4.
            Me.DestinazioneUso = CInt(reader.ReadElementString("DestinazioneUso"))
            Me.Nasc = CInt(reader.ReadElementString("Nasc"))
            ' Booleans are written as "True" or "False" and CBool parses these back.
            Me.ManovraCollettiva = CBool(reader.ReadElementString("ManovraCollettiva"))
            Me.Tipologia = CInt(reader.ReadElementString("Tipologia"))
            Me.PresenzaArgano = CInt(reader.ReadElementString("PresenzaArgano"))
            Me.PresenzaMassaBilanciamento = CInt(reader.ReadElementString("PresenzaMassaBilanciamento"))
            Me.PresenzaInverter = CBool(reader.ReadElementString("PresenzaInverter"))
            ' EnergiaInverter is optional: when the next element has another name, the property
            ' keeps its current value and reading goes on with Cd_input.
            If reader.Name = "EnergiaInverter" Then
                Me.EnergiaInverter = Val(Trim(reader.ReadElementString("EnergiaInverter")))
            End If
            Me.Cd_input = CInt(reader.ReadElementString("Cd_input"))
            Me.N_stop = CInt(reader.ReadElementString("N_stop"))
            ' Str writes numbers with "." as decimal separator and a leading space when not
            ' negative, for example 2.5 becomes " 2.5". Trim drops the space, and Val parses "."
            ' regardless of culture, so the value round-trips on any locale.
            Me.h = Val(Trim(reader.ReadElementString("h")))
            Me.P = Val(Trim(reader.ReadElementString("P")))
            Me.E_a_cm = Val(Trim(reader.ReadElementString("E_a_cm")))
            Me.ClasseVelocita = CInt(reader.ReadElementString("ClasseVelocita"))
            Me.Z = Val(Trim(reader.ReadElementString("Z")))
            Me.Z_perc = Val(Trim(reader.ReadElementString("Z_perc")))
            Me.k = Val(Trim(reader.ReadElementString("k")))
            Me.E_a_app_d = Val(Trim(reader.ReadElementString("E_a_app_d")))
            Me.TipologiaComando = CInt(reader.ReadElementString("TipologiaComando"))
            Me.E_a_ill_d = Val(Trim(reader.ReadElementString("E_a_ill_d")))
            Me.TipologiaIlluminazione = CInt(reader.ReadElementString("TipologiaIlluminazione"))
            Me.SpegimentoIlluminazioneInSosta = CBool(reader.ReadElementString("SpegimentoIlluminazioneInSosta"))
            Me.Chi = Val(Trim(reader.ReadElementString("Chi")))
            Me.E_a_altri_d = Val(Trim(reader.ReadElementString("E_a_altri_d")))
            ' The year fields and CodiceCatasto are kept as trimmed strings with no numeric
            ' conversion.
            Me.AnnoInstallazione = Trim(reader.ReadElementString("AnnoInstallazione"))
            ' Unlike the Str/Val fields, Potenza is written through the default string
            ' conversion, which follows the current culture. On reading, a "," separator is
            ' taken as "." so "2,5" and "2.5" give the same value under any locale.
            Me.Potenza = Val(Replace(Trim(reader.ReadElementString("Potenza")), ",", "."))
            Me.CodiceCatasto = Trim(reader.ReadElementString("CodiceCatasto"))
            Me.AnnoUltimaManutenzione = Trim(reader.ReadElementString("AnnoUltimaManutenzione"))
            Me.Marca = reader.ReadElementString("Marca")
            Me.Modello = reader.ReadElementString("Modello")
            ' Like EnergiaInverter, ID_Cened is read only when present, so input without it still
            ' loads.
            If reader.Name = "ID_Cened" Then
                Me.ID_Cened = reader.ReadElementString("ID_Cened")
            End If
            ' Consumes the closing tag so the reader ends just past this lift, ready for whatever
            ' the caller reads next.
            If reader.Name = "Ascensore" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one "Ascensore" element with one child per value. The five inherited identity fields
    ''' come first, and ReadXml depends on this exact order. Enums and Integers pass through the
    ''' implicit string conversion, which gives their numeric text, and Booleans become "True" or
    ''' "False".
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("Ascensore")
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Stato", Me.Stato)
        writer.WriteElementString("GUID_UI", Me.GUID_UI)
        writer.WriteElementString("DestinazioneUso", Me.DestinazioneUso)
        writer.WriteElementString("Nasc", Me.Nasc)
        writer.WriteElementString("ManovraCollettiva", Me.ManovraCollettiva)
        writer.WriteElementString("Tipologia", Me.Tipologia)
        writer.WriteElementString("PresenzaArgano", Me.PresenzaArgano)
        writer.WriteElementString("PresenzaMassaBilanciamento", Me.PresenzaMassaBilanciamento)
        writer.WriteElementString("PresenzaInverter", Me.PresenzaInverter)
        ' Doubles other than Potenza go through Str, which always uses "." as separator, for
        ' example 3 is written as " 3".
        writer.WriteElementString("EnergiaInverter", Str(Me.EnergiaInverter))
        writer.WriteElementString("Cd_input", Me.Cd_input)
        writer.WriteElementString("N_stop", Me.N_stop)
        writer.WriteElementString("h", Str(Me.h))
        writer.WriteElementString("P", Str(Me.P))
        writer.WriteElementString("E_a_cm", Str(Me.E_a_cm))
        writer.WriteElementString("ClasseVelocita", Me.ClasseVelocita)
        writer.WriteElementString("Z", Str(Me.Z))
        writer.WriteElementString("Z_perc", Str(Me.Z_perc))
        writer.WriteElementString("k", Str(Me.k))
        writer.WriteElementString("E_a_app_d", Str(Me.E_a_app_d))
        writer.WriteElementString("TipologiaComando", Me.TipologiaComando)
        writer.WriteElementString("E_a_ill_d", Str(Me.E_a_ill_d))
        writer.WriteElementString("TipologiaIlluminazione", Me.TipologiaIlluminazione)
        writer.WriteElementString("SpegimentoIlluminazioneInSosta", Me.SpegimentoIlluminazioneInSosta)
        writer.WriteElementString("Chi", Str(Me.Chi))
        writer.WriteElementString("E_a_altri_d", Str(Me.E_a_altri_d))
        writer.WriteElementString("AnnoInstallazione", Me.AnnoInstallazione)
        writer.WriteElementString("Potenza", Me.Potenza)
        writer.WriteElementString("CodiceCatasto", Me.CodiceCatasto)
        writer.WriteElementString("AnnoUltimaManutenzione", Me.AnnoUltimaManutenzione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        ' Always written, although ReadXml also accepts input without it.
        writer.WriteElementString("ID_Cened", Me.ID_Cened)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Returns a per-use-class number rising with the class: A1 gives 15, A4 gives 130 and A7 gives
    ''' 1500. Any integer cast to the enum outside 0 to 6 gives 0.
    ''' </summary>
    Public Shared Function GetNumCorse(ByVal destinazione As Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE) As Single
        GetNumCorse = CSng(0)
        Select Case destinazione
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A1
                GetNumCorse = CSng(15)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A2
                GetNumCorse = CSng(35)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A3
                GetNumCorse = CSng(75)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A4
                GetNumCorse = CSng(130)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A5
                GetNumCorse = CSng(300)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A6
                GetNumCorse = CSng(750)
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A7
                GetNumCorse = CSng(1500)

        End Select
    End Function

    ''' <summary>
    ''' Maps the use class onto 1 to 5, with A1, A2 and A3 sharing 1, A4 giving 2 and each class
    ''' after that adding one, up to 5 for A7. Values outside the enum give 0.
    ''' </summary>
    Public Shared Function GetClassificazionePerVelocita(ByVal destinazione As Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE) As Integer
        GetClassificazionePerVelocita = 0
        Select Case destinazione
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A1
                GetClassificazionePerVelocita = 1
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A2
                GetClassificazionePerVelocita = 1
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A3
                GetClassificazionePerVelocita = 1
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A4
                GetClassificazionePerVelocita = 2
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A5
                GetClassificazionePerVelocita = 3
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A6
                GetClassificazionePerVelocita = 4
            Case Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE.A7
                GetClassificazionePerVelocita = 5

        End Select
    End Function


    ''' <summary>
    ''' Each band includes its upper limit: 400 gives 1, 480 gives 2, 480.5 gives 3, 1000 gives 4
    ''' and 1000.1 gives 5. Zero or negative input gives 1, and NaN fails every comparison and ends
    ''' in 5.
    ''' </summary>
    Public Shared Function GetClassificazionePerPortata(ByVal portata As Single) As Integer
        If portata <= 400 Then
            GetClassificazionePerPortata = 1
        ElseIf portata > 400 And portata <= 480 Then
            GetClassificazionePerPortata = 2
        ElseIf portata > 480 And portata <= 800 Then
            GetClassificazionePerPortata = 3
        ElseIf portata > 800 And portata <= 1000 Then
            GetClassificazionePerPortata = 4
        Else

            GetClassificazionePerPortata = 5
        End If

    End Function


    ''' <summary>
    ''' For classes 1 to 5 this returns the same numbers GetCaricoMedioSupportoCarico returns for
    ''' the E_PORTATA member at ordinal class minus one. Class 1 gives 0.12, classes 2 and 3 give
    ''' 0.08, classes 4 and 5 give 0.06, and any other integer gives 0.
    ''' </summary>
    Public Shared Function GetCaricoMedioSupporto(ByVal v1007 As Integer) As Single
        GetCaricoMedioSupporto = 0
        Select Case v1007
            Case 1
                GetCaricoMedioSupporto = 0.12
            Case 2
                GetCaricoMedioSupporto = 0.08
            Case 3
                GetCaricoMedioSupporto = 0.08
            Case 4
                GetCaricoMedioSupporto = 0.06
            Case 5
                GetCaricoMedioSupporto = 0.06
        End Select
    End Function

    Public Shared Function GetEffGlobale(ByVal caso As String) As Single
        GetEffGlobale = 0
        Select Case caso
            Case "1.1.1.1"
                GetEffGlobale = 0.65
            Case "1.1.1.2"
                GetEffGlobale = 0.45
            Case "1.1.1.3"
                GetEffGlobale = 0.45
            Case "1.1.1.4"
                GetEffGlobale = 0.45
            Case "1.1.1.5"
                GetEffGlobale = 0.45
            Case "1.1.2.1"
                GetEffGlobale = 0.5
            Case "1.1.2.2"
                GetEffGlobale = 0.45
            Case "1.1.2.3"
                GetEffGlobale = 0.45
            Case "1.1.2.4"
                GetEffGlobale = 0.45
            Case "1.1.2.5"
                GetEffGlobale = 0.45


            ' In the "1.2.1" group the last digit 1 gives 0.7 and 2 to 5 give 0.8, the highest
            ' values in the table. The "1.2.2" group falls back to 0.45.
            Case "1.2.1.1"
                GetEffGlobale = 0.7
            Case "1.2.1.2"
                GetEffGlobale = 0.8
            Case "1.2.1.3"
                GetEffGlobale = 0.8
            Case "1.2.1.4"
                GetEffGlobale = 0.8
            Case "1.2.1.5"
                GetEffGlobale = 0.8
            Case "1.2.2.1"
                GetEffGlobale = 0.45
            Case "1.2.2.2"
                GetEffGlobale = 0.45
            Case "1.2.2.3"
                GetEffGlobale = 0.45
            Case "1.2.2.4"
                GetEffGlobale = 0.45
            Case "1.2.2.5"
                GetEffGlobale = 0.45

            ' Every key starting with "2." or "3." gives 0.45, so for these prefixes the remaining
            ' digits do not change the result.
            Case "2.1.1.1"
                GetEffGlobale = 0.45
            Case "2.1.1.2"
                GetEffGlobale = 0.45
            Case "2.1.1.3"
                GetEffGlobale = 0.45
            Case "2.1.1.4"
                GetEffGlobale = 0.45
            Case "2.1.1.5"
                GetEffGlobale = 0.45
            Case "2.1.2.1"
                GetEffGlobale = 0.45
            Case "2.1.2.2"
                GetEffGlobale = 0.45
            Case "2.1.2.3"
                GetEffGlobale = 0.45
            Case "2.1.2.4"
                GetEffGlobale = 0.45
            Case "2.1.2.5"
                GetEffGlobale = 0.45
            Case "2.2.1.1"
                GetEffGlobale = 0.45
            Case "2.2.1.2"
                GetEffGlobale = 0.45
            Case "2.2.1.3"
                GetEffGlobale = 0.45
            Case "2.2.1.4"
                GetEffGlobale = 0.45
            Case "2.2.1.5"
                GetEffGlobale = 0.45
            Case "2.2.2.1"
                GetEffGlobale = 0.45
            Case "2.2.2.2"
                GetEffGlobale = 0.45
            Case "2.2.2.3"
                GetEffGlobale = 0.45
            Case "2.2.2.4"
                GetEffGlobale = 0.45
            Case "2.2.2.5"
                GetEffGlobale = 0.45

            Case "3.1.1.1"
                GetEffGlobale = 0.45
            Case "3.1.1.2"
                GetEffGlobale = 0.45
            Case "3.1.1.3"
                GetEffGlobale = 0.45
            Case "3.1.1.4"
                GetEffGlobale = 0.45
            Case "3.1.1.5"
                GetEffGlobale = 0.45
            Case "3.1.2.1"
                GetEffGlobale = 0.45
            Case "3.1.2.2"
                GetEffGlobale = 0.45
            Case "3.1.2.3"
                GetEffGlobale = 0.45
            Case "3.1.2.4"
                GetEffGlobale = 0.45
            Case "3.1.2.5"
                GetEffGlobale = 0.45
            Case "3.2.1.1"
                GetEffGlobale = 0.45
            Case "3.2.1.2"
                GetEffGlobale = 0.45
            Case "3.2.1.3"
                GetEffGlobale = 0.45
            Case "3.2.1.4"
                GetEffGlobale = 0.45
            Case "3.2.1.5"
                GetEffGlobale = 0.45
            Case "3.2.2.1"
                GetEffGlobale = 0.45
            Case "3.2.2.2"
                GetEffGlobale = 0.45
            Case "3.2.2.3"
                GetEffGlobale = 0.45
            Case "3.2.2.4"
                GetEffGlobale = 0.45
            Case "3.2.2.5"
                GetEffGlobale = 0.45


        End Select
    End Function


    ''' <summary>
    ''' A relay panel gives 0.8 and a microprocessor panel gives 1.2. Any other value gives 0.
    ''' </summary>
    Public Shared Function GetFabbQuadro(ByVal tipoQuadro As E_TIPOLOGIA_COMANDO) As Single
        GetFabbQuadro = 0
        Select Case tipoQuadro
            Case E_TIPOLOGIA_COMANDO.MICROPROCESSORE
                GetFabbQuadro = 1.2
            Case E_TIPOLOGIA_COMANDO.RELE
                GetFabbQuadro = 0.8
        End Select

    End Function

    ''' <summary>
    ''' Only the counterweight type gets a nonzero value (0.45). The hooked-winch and hydraulic
    ''' types give 0, as does any value outside the enum.
    ''' </summary>
    Public Shared Function GetCoeffBilanciamento(ByVal tipo As E_TIPOLOGIA) As Single
        GetCoeffBilanciamento = 0

        Select Case tipo
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                GetCoeffBilanciamento = 0.45
                'ES Caso impianti elettrici a fune ad argano agganciato   
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                GetCoeffBilanciamento = 0
            Case E_TIPOLOGIA.IMPIANTI_IDRAULICI
                GetCoeffBilanciamento = 0
        End Select
    End Function

    ''' <summary>
    ''' For each listed type this value and GetCoeffRecuperoDiscesa add up to 1. The counterweight
    ''' type gives 0 here and 1 there, and the other two types give the opposite. A value outside
    ''' the enum gives 0 in both.
    ''' </summary>
    Public Shared Function GetCoeffRecuperoSalita(ByVal tipo As E_TIPOLOGIA) As Single
        GetCoeffRecuperoSalita = 0

        Select Case tipo
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                GetCoeffRecuperoSalita = 0
                'ES Caso impianti elettrici a fune ad argano agganciato   
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                GetCoeffRecuperoSalita = 1
            Case E_TIPOLOGIA.IMPIANTI_IDRAULICI
                GetCoeffRecuperoSalita = 1
        End Select
    End Function

    Public Shared Function GetCoeffRecuperoDiscesa(ByVal tipo As E_TIPOLOGIA) As Single
        GetCoeffRecuperoDiscesa = 0

        Select Case tipo
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                GetCoeffRecuperoDiscesa = 1
                'ES Caso impianti elettrici a fune ad argano agganciato   
            Case E_TIPOLOGIA.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                GetCoeffRecuperoDiscesa = 0
            Case E_TIPOLOGIA.IMPIANTI_IDRAULICI
                GetCoeffRecuperoDiscesa = 0
        End Select
    End Function
    'Funzione per trovare il valore della Frazione corse Funzione F1015 
    Public Shared Function GetFrazioneCorsa(ByVal caso As String) As Single
        ' The key is "a.b" with a from 1 to 7 and b from 1 to 3, matched as an exact string. b = 1
        ' gives 1 and b = 2 gives 0.67 for every a. b = 3 gives 0.49 for a from 1 to 4, 0.44 for a
        ' = 5 and 0.39 for a = 6 or 7. Any other string gives 0.
        GetFrazioneCorsa = 0

        Select Case caso

            Case "1.1"
                GetFrazioneCorsa = 1
            Case "1.2"
                GetFrazioneCorsa = 0.67
            Case "1.3"
                GetFrazioneCorsa = 0.49
            Case "2.1"
                GetFrazioneCorsa = 1
            Case "2.2"
                GetFrazioneCorsa = 0.67
            Case "2.3"
                GetFrazioneCorsa = 0.49
            Case "3.1"
                GetFrazioneCorsa = 1
            Case "3.2"
                GetFrazioneCorsa = 0.67
            Case "3.3"
                GetFrazioneCorsa = 0.49
            Case "4.1"
                GetFrazioneCorsa = 1
            Case "4.2"
                GetFrazioneCorsa = 0.67
            Case "4.3"
                GetFrazioneCorsa = 0.49
            Case "5.1"
                GetFrazioneCorsa = 1
            Case "5.2"
                GetFrazioneCorsa = 0.67
            Case "5.3"
                GetFrazioneCorsa = 0.44
            Case "6.1"
                GetFrazioneCorsa = 1
            Case "6.2"
                GetFrazioneCorsa = 0.67
            Case "6.3"
                GetFrazioneCorsa = 0.39
            Case "7.1"
                GetFrazioneCorsa = 1
            Case "7.2"
                GetFrazioneCorsa = 0.67
            Case "7.3"
                GetFrazioneCorsa = 0.39
        End Select


    End Function

    ''' <summary>
    ''' Uses the same values as GetCaricoMedioSupporto, keyed by enum instead of class number. No
    ''' Select branch sets a result for a value outside the enum, so the Double default 0 is
    ''' returned.
    ''' </summary>
    Public Shared Function GetCaricoMedioSupportoCarico(ByVal portata As E_PORTATA) As Double
        Select Case portata
            Case E_PORTATA.MAX_400
                Return 0.12
            Case E_PORTATA.TRA_400_e_480
                Return 0.08
            Case E_PORTATA.TRA_480_e_800
                Return 0.08
            Case E_PORTATA.TRA_800_e_1000
                Return 0.06
            Case E_PORTATA.MAGGIORE_1000
                Return 0.06

        End Select
    End Function

    'Coefficiente del Fabbisogni ENQuadro
    Public Shared Function GetFabbEnQuadro(ByVal caso As String) As Single
        ' The key is "a.b.c" with a and b from 1 to 5 and c equal to 1 or 2, giving 50 listed
        ' keys. Every key ending in ".2" gives 0. With c = 1: a = 5 gives 2 for any b. Otherwise b
        ' = 2 gives 1.5, b = 1 gives 1 when a is 1 or 2, and b = 1 with a = 3 or 4, or any b from
        ' 3 to 5, gives −1. Negative results are returned as they are, and unknown keys give 0.
        GetFabbEnQuadro = 0

        Select Case caso

            Case "1.1.1"
                GetFabbEnQuadro = 1
            Case "1.1.2"
                GetFabbEnQuadro = 0
            Case "1.2.1"
                GetFabbEnQuadro = 1.5
            Case "1.2.2"
                GetFabbEnQuadro = 0
            Case "1.3.1"
                GetFabbEnQuadro = -1
            Case "1.3.2"
                GetFabbEnQuadro = 0
            Case "1.4.1"
                GetFabbEnQuadro = -1
            Case "1.4.2"
                GetFabbEnQuadro = 0
            Case "1.5.1"
                GetFabbEnQuadro = -1
            Case "1.5.2"
                GetFabbEnQuadro = 0
            Case "2.1.1"
                GetFabbEnQuadro = 1
            Case "2.1.2"
                GetFabbEnQuadro = 0
            Case "2.2.1"
                GetFabbEnQuadro = 1.5
            Case "2.2.2"
                GetFabbEnQuadro = 0
            Case "2.3.1"
                GetFabbEnQuadro = -1
            Case "2.3.2"
                GetFabbEnQuadro = 0
            Case "2.4.1"
                GetFabbEnQuadro = -1
            Case "2.4.2"
                GetFabbEnQuadro = 0
            Case "2.5.1"
                GetFabbEnQuadro = -1
            Case "2.5.2"
                GetFabbEnQuadro = 0
            Case "3.1.1"
                GetFabbEnQuadro = -1
            Case "3.1.2"
                GetFabbEnQuadro = 0
            Case "3.2.1"
                GetFabbEnQuadro = 1.5
            Case "3.2.2"
                GetFabbEnQuadro = 0
            Case "3.3.1"
                GetFabbEnQuadro = -1
            Case "3.3.2"
                GetFabbEnQuadro = 0
            Case "3.4.1"
                GetFabbEnQuadro = -1
            Case "3.4.2"
                GetFabbEnQuadro = 0
            Case "3.5.1"
                GetFabbEnQuadro = -1
            Case "3.5.2"
                GetFabbEnQuadro = 0
            Case "4.1.1"
                GetFabbEnQuadro = -1
            Case "4.1.2"
                GetFabbEnQuadro = 0
            Case "4.2.1"
                GetFabbEnQuadro = 1.5
            Case "4.2.2"
                GetFabbEnQuadro = 0
            Case "4.3.1"
                GetFabbEnQuadro = -1
            Case "4.3.2"
                GetFabbEnQuadro = 0
            Case "4.4.1"
                GetFabbEnQuadro = -1
            Case "4.4.2"
                GetFabbEnQuadro = 0
            Case "4.5.1"
                GetFabbEnQuadro = -1
            Case "4.5.2"
                GetFabbEnQuadro = 0
            Case "5.1.1"
                GetFabbEnQuadro = 2
            Case "5.1.2"
                GetFabbEnQuadro = 0
            Case "5.2.1"
                GetFabbEnQuadro = 2
            Case "5.2.2"
                GetFabbEnQuadro = 0
            Case "5.3.1"
                GetFabbEnQuadro = 2
            Case "5.3.2"
                GetFabbEnQuadro = 0
            Case "5.4.1"
                GetFabbEnQuadro = 2
            Case "5.4.2"
                GetFabbEnQuadro = 0
            Case "5.5.1"
                GetFabbEnQuadro = 2
            Case "5.5.2"
                GetFabbEnQuadro = 0
        End Select

    End Function



    ''' <summary>
    ''' Incandescent lamps give 4, traditional fluorescent and halogen lamps give 2, high-efficiency
    ''' fluorescent lamps give 1.5 and LED gives 0.7. A value outside the enum gives 0.
    ''' </summary>
    Public Shared Function GetFabbEnSegnalazione(ByVal illuminazione As E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE) As Single
        GetFabbEnSegnalazione = 0
        Select Case illuminazione
            Case E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.INCANDESCENZA
                GetFabbEnSegnalazione = 4
            Case E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.FLUORESCENTI_TRADIZIONALI
                GetFabbEnSegnalazione = 2
            Case E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.FLUORESCENTI_ALTA_EFFICIENZA
                GetFabbEnSegnalazione = 1.5
            Case E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.ALOGENE
                GetFabbEnSegnalazione = 2
            Case E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE.LED
                GetFabbEnSegnalazione = 0.7
        End Select

    End Function

End Class
