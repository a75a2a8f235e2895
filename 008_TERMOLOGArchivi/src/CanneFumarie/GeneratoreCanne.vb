' Holds one generator record: name, description, image, identifier and notes, a MarcaTipoModello
' entry, two Canale and three Camino objects, a type, fuel and modulation choice, and many Double
' parameters including eight three-element arrays. The constructor builds every child object and
' array, and both ReadXml and the XML-based Clone depend on that, because they fill existing
' objects instead of creating new ones. WriteXml emits one Generatore element whose children
' appear in a fixed sequence, and ReadXml consumes that same sequence by name, so the two methods
' must change together. Enumerations are stored as their integer value, numbers go through Str and
' Val, and booleans go as their text form.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.ComponentModel

Namespace Global.TERMOLOG.Archivi.CanneFumarie
<Serializable()>
Public Class GeneratoreCanne
    Implements IXmlSerializable
    Implements ICloneable


#Region "Enumerazioni"
    ''' <summary>
    ''' Saved as the member's integer value, so METANO is 0 and PELLETS is 10; reordering or
    ''' inserting members changes how files already written are read back.
    ''' </summary>
    Public Enum E_COMBUSTIBILE
        <Description("Metano")> METANO
        <Description("GPL")> GPL
        <Description("Gasolio")> GASOLIO
        <Description("Olio combustibile 1% S")> OLIO_1_S
        <Description("Olio combustibile 2% S")> OLIO_2_S
        <Description("Olio combustibile 4% S")> OLIO_4_S
        <Description("Carbon antracite")> CARBONE_ANTRACITE
        <Description("Carbon Coke")> CARBONE_COKE
        <Description("Legna 23.3% umidità")> LEGNA_23
        <Description("Legna 33.3% umidità")> LEGNA_33
        <Description("Pellets")> PELLETS
    End Enum

    ''' <summary>
    ''' Members have implicit values ASSENTE = 0, MODULANTE = 1 and On_Off = 2, and the constructor
    ''' leaves Modulazione at 0, so a new generator is ASSENTE.
    ''' </summary>
    Public Enum E_MODULAZIONE
        <Description("Non modulante")> ASSENTE
        <Description("Modulante")> MODULANTE
        ' members the CanneFumarie program (010) names
        On_Off
    End Enum

    ''' <summary>
    ''' The integer value is what reaches the XML: TIRAGGIO_NATURALE_CAMINETTO_APERTO is 0, and the
    ''' constructor default TIRAGGIO_NATURALE_TIPOB is 3. The members after the last Description
    ''' have no display text of their own.
    ''' </summary>
    Public Enum E_TIPO
        <Description("Caminetto aperto a tiraggio naturale")> TIRAGGIO_NATURALE_CAMINETTO_APERTO
        <Description("Stufa a tiraggio naturale")> TIRAGGIO_NATURALE_STUFA
        <Description("Termocamino chiuso a tiraggio naturale")> TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO
        <Description("Caldaia tipo B a tiraggio naturale")> TIRAGGIO_NATURALE_TIPOB
        <Description("Caldaia a condensazione a tiraggio forzato ")> ARIA_SOFFIATA_CONDENSAZIONE
        <Description("Caldaia a condensazione con uscita coassiale a tiraggio forzato")> TIPOC_COASSIALE_CONDENSAZIONE
        <Description("Caldaia a condensazione con uscita sdoppiata a tiraggio forzato")> TIPOC_SDOPPIATO_CONDENSAZIONE
        <Description("Caldaia a tiraggio forzato ad aria soffiata")> TIRAGGIO_FORZATO_ARIA_SOFFIATA
        <Description("Gruppo elettrogeno a tiraggio forzato")> TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO
        <Description("Stufa a pellet a tiraggio forzato")> TIRAGGIO_FORZATO_STUFA_PELLET
        <Description("Caldaia tipo C con uscita coassiale a tiraggio forzato")> TIRAGGIO_FORZATO_TIPOC_COASSIALE
        <Description("Caldaia tipo C con uscita sdoppiata a tiraggio forzato")> TIRAGGIO_FORZATO_TIPOC_SDOPPIATO
        <Description("Caldaia con uscita sdoppiata a tiraggio naturale")> TIRAGGIO_NATURALE_SDOPPIATO
        <Description("Caldaia con uscita coassiale a tiraggio naturale")> TIRAGGIO_NATURALE_COASSIALE
        ' members the CanneFumarie program (010) names
        A_PAVIMENTO
        COGENERAZIONE
        CONDENSAZIONE
        Caldaia_A_Condensazione
        Caldaia_Aperta
        Caldaia_Camera_Stagna
        Caldaia_Cogenerativa_Aperta
        Caldaia_Cogenerativa_Chiusa
        FORZATO_GAS
        FORZATO_LIQUIDO
        FORZATO_PRESSOFUSIONE
        FORZATO_TEMP_ALTA
        FORZATO_TEMP_MEDIA
        SCALDAACQUA_ISTANTANEO
        Tipo_A0
        Tipo_A7
        Tipo_B_PF
        Tipo_D
        Ventilato
    End Enum
#End Region


#Region "Variabili Pubbliche"
    ''' <summary>
    ''' Backing storage for the properties below; the object fields receive instances in the
    ''' constructor, and ReadXml relies on those instances already being there.
    ''' </summary>
    Dim pNome As String
    Dim pNote As String
    Dim pDescrizione As String
    Dim pImmagine As String
    Dim pGUID As String
    Dim pAnagrafica As Elementi.MarcaTipoModello
    Dim pCanaleFumo As Canale
    Dim pCanaleAria As Canale
    Dim pCaminoFumo As Camino
    Dim pCaminoAria As Camino
    Dim pTipo As E_TIPO
#End Region

#Region "Campi per Akes2020"
    ''' <summary>
    ''' Plain auto-properties; each one is written and read by name in the XML methods, so adding a
    ''' property here needs a matching step in both.
    ''' </summary>
    Property Comignolo As Camino
    Property L As Double
    Property H As Double
    Property PwMax As Double
    Property PwMin As Double
    Property MaxTiraggioGen As Boolean
    Property PwMax_max As Double
    Property PwMax_min As Double
    Property Ventilatore As Boolean
    Property Pwg As Double
    ''' <summary>
    ''' Each of these eight arrays is given three elements by the constructor, and the XML loops
    ''' index 0 to 2, so a replacement array needs at least three elements.
    ''' </summary>
    Property B0 As Double()
    Property B1 As Double()
    Property B2 As Double()
    Property B3 As Double()
    Property B4 As Double()
    Property Y0 As Double()
    Property Y1 As Double()
    Property Y2 As Double()
    Property Pw0_max As Double
    Property Pw0_min As Double
    Property Pw0min_max As Double
    Property Pw0min_min As Double
    Property Modulazione As E_MODULAZIONE
    Property Combustibile As E_COMBUSTIBILE
    Property Condensazione As Boolean
    Property QfMax As Double
    Property QfMin As Double
    Property Pf_pr_Max As Double
    Property Pf_pr_Min As Double
    Property sCO2_max As Double
    Property sCO2_min As Double
    Property Tw_max As Double
    Property Tw_min As Double
    Property mw_max As Double
    Property mw_min As Double
    Property Ecc_max As Double
    Property Ecc_min As Double
    Property Dw As Double
    Property Tc As Double
    Property kf As Double
#End Region
    Property Tipo As E_TIPO
        Get
            Return pTipo
        End Get
        Set(value As E_TIPO)
            pTipo = value
        End Set
    End Property

    Property CaminoFumo As Camino
        Get
            Return pCaminoFumo
        End Get
        Set(value As Camino)
            pCaminoFumo = value
        End Set
    End Property

    Property CaminoAria As Camino
        Get
            Return pCaminoAria
        End Get
        Set(value As Camino)
            pCaminoAria = value
        End Set
    End Property

    Property CanaleFumo As Canale
        Get
            Return pCanaleFumo
        End Get
        Set(value As Canale)
            pCanaleFumo = value
        End Set
    End Property

    Property CanaleAria As Canale
        Get
            Return pCanaleAria
        End Get
        Set(value As Canale)
            pCanaleAria = value
        End Set
    End Property

    ''' <summary>
    ''' Set to a fresh Guid string by each constructor call, but ReadXml overwrites it with the
    ''' stored value, so a Clone carries the same GUID as its source.
    ''' </summary>
    Property GUID As String
        Get
            Return pGUID
        End Get
        Set(value As String)
            pGUID = value
        End Set
    End Property

    Property Immagine As String
        Get
            Return pImmagine
        End Get
        Set(value As String)
            pImmagine = value
        End Set
    End Property

    Property Descrizione As String
        Get
            Return pDescrizione
        End Get
        Set(value As String)
            pDescrizione = value
        End Set
    End Property

    Property Nome As String
        Get
            Return pNome
        End Get
        Set(value As String)
            pNome = value
        End Set
    End Property

    Property Note As String
        Get
            Return pNote
        End Get
        Set(value As String)
            pNote = value
        End Set
    End Property

    ''' <summary>
    ''' ReadXml fills pAnagrafica directly while WriteXml goes through this property; both reach the
    ''' same instance.
    ''' </summary>
    Property Anagrafica As Elementi.MarcaTipoModello
        Get
            Return pAnagrafica
        End Get
        Set(ByVal value As Elementi.MarcaTipoModello)
            pAnagrafica = value
        End Set
    End Property
    '===================================================================================================================
    '   funzione       : Clone
    '-------------------------------------------------------------------------------------------------------------------
    '   scopo          : Copia un oggetto complesso
    '-------------------------------------------------------------------------------------------------------------------
    Public Function Clone() As Object Implements ICloneable.Clone
        ' Makes a deep copy by a round trip through XML in memory: the source writes itself out,
        ' then a new instance reads the text back.
        Dim ms As New MemoryStream
        ' Disposing the writer flushes its output into the stream before the rewind; by default an
        ' XmlWriter leaves the underlying stream open.
        Using writer As XmlWriter = XmlWriter.Create(ms)
            Me.WriteXml(writer)
        End Using
        ' Rewinds so the reader starts at the first byte written.
        ms.Seek(0, SeekOrigin.Begin)
        ' A freshly constructed target already has the child objects and three-element arrays that
        ' ReadXml fills.
        Dim copia As New GeneratoreCanne
        Using reader As XmlReader = XmlReader.Create(ms)
            ' Skips the XML declaration so the reader stands on the Generatore element, which
            ' ReadXml checks for by name.
            reader.MoveToContent()
            copia.ReadXml(reader)
        End Using
        Clone = copia
        ms.Close()
    End Function

    ''' <summary>
    ''' Creates every object member and array up front so that ReadXml, WriteXml and Clone can use
    ''' them without null checks, and gives the fixed default names shown in the strings.
    ''' </summary>
    Public Sub New()
        pGUID = System.Guid.NewGuid.ToString
        pNome = "Nuovo generatore"
        Me.Anagrafica = New Elementi.MarcaTipoModello
        pDescrizione = ""
        pImmagine = ""
        pNote = ""
        Me.CanaleFumo = New Canale
        Me.CanaleFumo.Nome = "Canale fumi"
        Me.CanaleAria = New Canale
        Me.CanaleAria.Nome = "Canale aria"
        Me.CaminoFumo = New Camino
        Me.CaminoFumo.Nome = "Condotto fumi"
        Me.CaminoAria = New Camino
        Me.CaminoAria.Nome = "Condotto aria"
        Comignolo = New Camino
        Comignolo.Nome = "Comignolo"
        Me.Tipo = E_TIPO.TIRAGGIO_NATURALE_TIPOB
        Me.Combustibile = E_COMBUSTIBILE.METANO
        ' ReDim with upper bound 2 gives three elements, indices 0, 1 and 2, matching the 0 To 2
        ' loops that write B0_0 through Y2_2.
        ReDim Me.B0(2)
        ReDim Me.B1(2)
        ReDim Me.B2(2)
        ReDim Me.B3(2)
        ReDim Me.B4(2)
        ReDim Me.Y0(2)
        ReDim Me.Y1(2)
        ReDim Me.Y2(2)
    End Sub

#Region "Lettura/Scrittura XML"
    ''' <summary>
    ''' Returns no schema, as IXmlSerializable allows.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads back the layout WriteXml produces; ReadElementString matches each element by name in
    ''' the reader's current order, so the steps must follow WriteXml step for step.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' A runtime error skips only the failing statement and execution continues with the next
        ' one, so errors never reach the caller and a field whose statement failed keeps its
        ' earlier value.
        On Error Resume Next
        ' If the reader is not on a Generatore element, nothing is read and the object keeps its
        ' current contents.
        If reader.Name = "Generatore" Then
            reader.ReadStartElement("Generatore")
            pNome = reader.ReadElementString("Nome")
            pDescrizione = reader.ReadElementString("Descrizione")
            pImmagine = reader.ReadElementString("Immagine")
            pGUID = reader.ReadElementString("GUID")
            Me.Note = reader.ReadElementString("Note")
            ' Each child reads its own element from the reader's current position, so the channels
            ' and chimneys must be read in the same order they are written.
            Me.CanaleFumo.ReadXml(reader)
            Me.CanaleAria.ReadXml(reader)
            Me.CaminoFumo.ReadXml(reader)
            Me.CaminoAria.ReadXml(reader)
            ' The stored text, for example "3", becomes an integer and then the enum member with
            ' that value, here TIRAGGIO_NATURALE_TIPOB.
            Me.Tipo = CInt(reader.ReadElementString("Tipo"))
            Me.pAnagrafica.ReadXml(reader)
            Me.Modulazione = CInt(reader.ReadElementString("Modulazione"))
            ' The text written for a Boolean, "True" or "False", converts back to the Boolean
            ' implicitly.
            Me.Condensazione = reader.ReadElementString("Condensazione")
            Me.Combustibile = CInt(reader.ReadElementString("Combustibile"))
            ' Val always takes a period as the decimal separator and ignores leading spaces, so it
            ' reads the output of Str whatever the current culture; " 1.5" gives 1.5.
            Me.QfMax = Val(reader.ReadElementString("QfMax"))
            Me.QfMin = Val(reader.ReadElementString("QfMin"))
            Me.Pf_pr_Max = Val(reader.ReadElementString("Pf_pr_Max"))
            Me.Pf_pr_Min = Val(reader.ReadElementString("Pf_pr_Min"))
            Me.sCO2_max = Val(reader.ReadElementString("sCO2_max"))
            Me.sCO2_min = Val(reader.ReadElementString("sCO2_min"))
            Me.Tw_max = Val(reader.ReadElementString("Tw_max"))
            Me.Tw_min = Val(reader.ReadElementString("Tw_min"))
            Me.mw_max = Val(reader.ReadElementString("mw_max"))
            Me.mw_min = Val(reader.ReadElementString("mw_min"))
            Me.Ecc_max = Val(reader.ReadElementString("Ecc_max"))
            Me.Ecc_min = Val(reader.ReadElementString("Ecc_min"))
            Me.Dw = Val(reader.ReadElementString("Dw"))
            Me.Tc = Val(reader.ReadElementString("Tc"))
            Me.kf = Val(reader.ReadElementString("kf"))
            Me.PwMax = Val(reader.ReadElementString("PwMax"))
            Me.PwMin = Val(reader.ReadElementString("PwMin"))
            Me.MaxTiraggioGen = reader.ReadElementString("MaxTiraggioGen")
            Me.PwMax_max = Val(reader.ReadElementString("PwMax_max"))
            Me.PwMax_min = Val(reader.ReadElementString("PwMax_min"))
            Me.Ventilatore = reader.ReadElementString("Ventilatore")
            Me.Pwg = Val(reader.ReadElementString("Pwg"))
            Me.L = Val(reader.ReadElementString("L"))
            Me.H = Val(reader.ReadElementString("H"))
            Me.Pw0_max = Val(reader.ReadElementString("Pw0_max"))
            Me.Pw0_min = Val(reader.ReadElementString("Pw0_min"))
            Me.Pw0min_max = Val(reader.ReadElementString("Pw0min_max"))
            Me.Pw0min_min = Val(reader.ReadElementString("Pw0min_min"))
            ' Element names are built from the index, for example "B2_" & 1 gives B2_1; within
            ' each index the eight arrays come in the same order as in WriteXml.
            For indice As Integer = 0 To 2
            Me.B0(indice) = Val(reader.ReadElementString("B0_" & indice))
            Me.B1(indice) = Val(reader.ReadElementString("B1_" & indice))
            Me.B2(indice) = Val(reader.ReadElementString("B2_" & indice))
            Me.B3(indice) = Val(reader.ReadElementString("B3_" & indice))
            Me.B4(indice) = Val(reader.ReadElementString("B4_" & indice))
            Me.Y0(indice) = Val(reader.ReadElementString("Y0_" & indice))
            Me.Y1(indice) = Val(reader.ReadElementString("Y1_" & indice))
            Me.Y2(indice) = Val(reader.ReadElementString("Y2_" & indice))
            Next
            ' The terminal chimney is read last, after all the array elements, matching where
            ' WriteXml puts it.
            Me.Comignolo.ReadXml(reader)
            ' Consumes the closing Generatore tag so the reader ends after this record.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes one Generatore element whose child sequence is the contract ReadXml depends on;
    ''' changing the order or a name breaks the reading of files.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Same behaviour as in ReadXml: a failing statement is skipped and writing goes on, so the
        ' output can lack an element without the caller being told.
        On Error Resume Next
        writer.WriteStartElement("Generatore")
        writer.WriteElementString("Nome", pNome)
        writer.WriteElementString("Descrizione", pDescrizione)
        writer.WriteElementString("Immagine", pImmagine)
        writer.WriteElementString("GUID", pGUID)
        writer.WriteElementString("Note", pNote)
        Me.CanaleFumo.WriteXml(writer)
        Me.CanaleAria.WriteXml(writer)
        Me.CaminoFumo.WriteXml(writer)
        Me.CaminoAria.WriteXml(writer)
        ' CInt stores the enum's integer value rather than its name, for example 3 for
        ' TIRAGGIO_NATURALE_TIPOB.
        writer.WriteElementString("Tipo", CInt(Me.Tipo))
        Me.Anagrafica.WriteXml(writer)
        writer.WriteElementString("Modulazione", CInt(Me.Modulazione))
        ' The Boolean is converted implicitly to its text form, True or False.
        writer.WriteElementString("Condensazione", Me.Condensazione)
        writer.WriteElementString("Combustibile", CInt(Me.Combustibile))
        ' Str always uses a period as decimal separator and puts a leading space before
        ' non-negative numbers, so 1.5 is written as " 1.5" and Val reads it back.
        writer.WriteElementString("QfMax", Str(Me.QfMax))
        writer.WriteElementString("QfMin", Str(Me.QfMin))
        writer.WriteElementString("Pf_pr_Max", Str(Me.Pf_pr_Max))
        writer.WriteElementString("Pf_pr_Min", Str(Me.Pf_pr_Min))
        writer.WriteElementString("sCO2_max", Str(Me.sCO2_max))
        writer.WriteElementString("sCO2_min", Str(Me.sCO2_min))
        writer.WriteElementString("Tw_max", Str(Me.Tw_max))
        writer.WriteElementString("Tw_min", Str(Me.Tw_min))
        writer.WriteElementString("mw_max", Str(Me.mw_max))
        writer.WriteElementString("mw_min", Str(Me.mw_min))
        writer.WriteElementString("Ecc_max", Str(Me.Ecc_max))
        writer.WriteElementString("Ecc_min", Str(Me.Ecc_min))
        writer.WriteElementString("Dw", Str(Me.Dw))
        writer.WriteElementString("Tc", Str(Me.Tc))
        writer.WriteElementString("kf", Str(Me.kf))
        writer.WriteElementString("PwMax", Str(Me.PwMax))
        writer.WriteElementString("PwMin", Str(Me.PwMin))
        writer.WriteElementString("MaxTiraggioGen", Me.MaxTiraggioGen)
        writer.WriteElementString("PwMax_max", Str(Me.PwMax_max))
        writer.WriteElementString("PwMax_min", Str(Me.PwMax_min))
        writer.WriteElementString("Ventilatore", Me.Ventilatore)
        writer.WriteElementString("Pwg", Str(Me.Pwg))
        writer.WriteElementString("L", Str(Me.L))
        writer.WriteElementString("H", Str(Me.H))
        writer.WriteElementString("Pw0_max", Str(Me.Pw0_max))
        writer.WriteElementString("Pw0_min", Str(Me.Pw0_min))
        writer.WriteElementString("Pw0min_max", Str(Me.Pw0min_max))
        writer.WriteElementString("Pw0min_min", Str(Me.Pw0min_min))
        ' Writes the eight arrays interleaved by index, B0_0 through Y2_0, then index 1, then
        ' index 2, giving 24 elements.
        For indice As Integer = 0 To 2
            writer.WriteElementString("B0_" & indice, Str(Me.B0(indice)))
            writer.WriteElementString("B1_" & indice, Str(Me.B1(indice)))
            writer.WriteElementString("B2_" & indice, Str(Me.B2(indice)))
            writer.WriteElementString("B3_" & indice, Str(Me.B3(indice)))
            writer.WriteElementString("B4_" & indice, Str(Me.B4(indice)))
            writer.WriteElementString("Y0_" & indice, Str(Me.Y0(indice)))
            writer.WriteElementString("Y1_" & indice, Str(Me.Y1(indice)))
            writer.WriteElementString("Y2_" & indice, Str(Me.Y2(indice)))
        Next
        Me.Comignolo.WriteXml(writer)
        ' Closes the Generatore element opened at the start, which ReadXml's ReadEndElement
        ' expects.
        writer.WriteEndElement()

    End Sub
#End Region

End Class
End Namespace
