' Describes one problem found during a calculation: a text, where it occurred, a category and
' flags for severity. It converts itself to and from flat XML child elements in a fixed order. The
' list class in clGestioneProblematicheCalcolo.vb wraps each item in its own element and uses
' Equals to skip duplicates. The constructors that take a description pass it through Traduci, so
' known service keys are stored already turned into Italian phrases.
Imports System.Xml.Schema
Imports System.Xml.Serialization
<Serializable()>
Public Class clErrore
    Implements IXmlSerializable

    ''' <summary>
    ''' Categories are written to XML as numbers, so changing an existing value would misread saved
    ''' files. The values are not in declaration order: 8–10 come after 11 and 12.
    ''' </summary>
    Public Enum E_CATEGORIA
        DATI_GENERALI = 0
        ZONE = 1
        DATI_CLIMATICI = 2
        STRUTTURE = 3
        INVOLUCRO = 4
        IMPIANTO = 5
        SOLARE_TERMICO = 6
        SOLARE_FOTOVOLTAICO = 7
        ARCHIVI_SOLARE = 11
        Nessuna_Trasmissione = 12
        TERMOREGOLAZIONE = 8
        GENERATORE = 9
        CENTRALE = 10
        ERRORE = 13
        ' named by 021's UNI/TS 11300 calculation
        Info = 14
        EPIX = 15
        AVVISO = 16
        NON_PREVISTO = 17
        E = 18
        C = 19
        Prestazioni_Energetiche_Requisiti_Minimi = 20
        Controllo_DEBUG = 21
        WARNING = 22
        Calcolo_Parametri = 23
        Correttore_Errore_Dichiarazione = 24
        Tecnico = 25
    End Enum

    Public Property ErroreDiCalcolo As Boolean
    Public Property Suggerimento As String
    Public Property Descrizione As String
    Public Property Dove As String
    Public Property GoToDove As String
    Public Property Grave As Boolean
    Public Property WarningCENED As Boolean
    Public Property Categoria As E_CATEGORIA


    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Each field is read only if the reader is on that element, so elements must arrive in the
    ''' order WriteXml uses. A missing element leaves its field as it was. Because of Resume Next, a
    ''' value that fails conversion is skipped and that field keeps its previous value.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Descrizione" Then Descrizione = reader.ReadElementString("Descrizione")
        If reader.Name = "Grave" Then Grave = reader.ReadElementString("Grave")
        ' Val reads the number text that Str wrote, ignoring the leading space, and the number
        ' becomes the enum value.
        If reader.Name = "Categoria" Then Categoria = Val(reader.ReadElementString("Categoria"))
        If reader.Name = "Dove" Then Dove = reader.ReadElementString("Dove")
        If reader.Name = "ErroreDiCalcolo" Then ErroreDiCalcolo = reader.ReadElementString("ErroreDiCalcolo")
        If reader.Name = "Suggerimento" Then Suggerimento = reader.ReadElementString("Suggerimento")
        If reader.Name = "WarningCENED" Then WarningCENED = reader.ReadElementString("WarningCENED")
        ' GoTo is optional in the XML, and its absence means an empty target.
        If reader.Name = "GoTo" Then
            GoToDove = reader.ReadElementString("GoTo")
        Else
            GoToDove = ""
        End If
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Grave", Str(Me.Grave))
        writer.WriteElementString("Categoria", Str(Me.Categoria))
        writer.WriteElementString("Dove", Me.Dove)
        writer.WriteElementString("ErroreDiCalcolo", Str(Me.ErroreDiCalcolo))
        writer.WriteElementString("Suggerimento", Me.Suggerimento)
        writer.WriteElementString("WarningCENED", Str(Me.WarningCENED))
        ' GoTo is left out when empty, and ReadXml turns a missing GoTo back into "".
        If Not GoToDove = "" Then writer.WriteElementString("GoTo", Me.GoToDove)
    End Sub

    Public Sub New()
        ErroreDiCalcolo = False
        Me.Descrizione = ""
        Me.Dove = ""
        Me.GoToDove = ""
    End Sub

    ''' <summary>
    ''' Categoria is not set here, so it stays at 0, which is DATI_GENERALI.
    ''' </summary>
    Sub New(Descrizione As String, Dove As String, Grave As Boolean)
        ErroreDiCalcolo = False
        Me.Descrizione = ""
        Me.Dove = ""
        Me.GoToDove = ""

        Me.Descrizione = Descrizione
        Me.Dove = Dove
        Me.Grave = Grave
        Traduci()
    End Sub

    Sub New(_categoria As E_CATEGORIA, Descrizione As String, Dove As String, Grave As Boolean)
        ErroreDiCalcolo = False
        Me.Descrizione = ""
        Me.Dove = ""
        Me.GoToDove = ""

        Me.Categoria = _categoria
        Me.Descrizione = Descrizione
        Me.Dove = Dove
        Me.Grave = Grave
        Traduci()
    End Sub

    ''' <summary>
    ''' Replaces English service keys inside the description. For example, "field.missing: U"
    ''' becomes "valore mancante: U". It runs after Descrizione is assigned in both parameterized
    ''' constructors.
    ''' </summary>
    Public Sub Traduci()
        On Error Resume Next
        Descrizione = Descrizione.Replace("service.output.mismatch", "problema di calcolo")
        Descrizione = Descrizione.Replace("expected.value", "valore atteso")
        Descrizione = Descrizione.Replace("actual.value", "valore fornito")
        Descrizione = Descrizione.Replace("field.unreasonable", "valore non ragionevole")
        Descrizione = Descrizione.Replace("field.missing", "valore mancante")
        Descrizione = Descrizione.Replace("field.unacceptable", "valore non accettabile")
    End Sub

    ''' <summary>
    ''' Maps the location text to a section name by prefix, ignoring case, and the first match wins.
    ''' "ZR2 Bagno" gives "Zone". "STRU|x" gives "Strutture" because prefixes are checked before the
    ''' pipe. "Foo|bar" gives "Foo". Anything else gives "".
    ''' </summary>
    Public Function GetDove() As String
        If Me.Dove.ToLower.StartsWith("impianto") Then
            Return "Impianto"
        ElseIf Me.Dove.ToLower.StartsWith("dati generali") Then
            Return "Relazione"
        ElseIf Me.Dove.ToUpper.StartsWith("ZR") Then
            Return "Zone"
        ElseIf Me.Dove.ToUpper.StartsWith("STRU") Then
            Return "Strutture"
        ElseIf Me.Dove.ToUpper.StartsWith("FIN") Then
            Return "Strutture"
        ElseIf Me.Dove.ToLower.StartsWith("involucro") Then
            Return "Involucro"
        ElseIf Me.Dove.ToLower.StartsWith("generatore") Then
            Return "Generatori"
        ElseIf Me.Dove.Contains("|") Then
            Return Me.Dove.Split("|")(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Two errors are equal when these six fields match. Suggerimento and WarningCENED are ignored,
    ''' so items that differ only in those count as duplicates in Aggiungi and List.Remove.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim Errore1 As clErrore = obj
        If Errore1.Categoria = Me.Categoria AndAlso
           Errore1.Descrizione = Me.Descrizione AndAlso
           Errore1.Grave = Me.Grave AndAlso
           Errore1.ErroreDiCalcolo = Me.ErroreDiCalcolo AndAlso
           Errore1.Dove = Me.Dove AndAlso
           Errore1.GoToDove = Me.GoToDove Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
