' Holds the data of one form as public properties and stores it as XML in a fixed file, PIN6.xml,
' in the temp folder. Registra writes the whole object to that file, and Carica reads it back.
' Because both use the same path, saving and then loading returns the same values. If no file
' exists yet, Carica returns an empty instance, so callers always get an object.
Imports System.Xml.Serialization
Imports TERMOLOG
Imports LOGICAL_Strumenti.Utility

''' <summary>
''' Serialization reads and writes the root element in the PIN6 namespace, so files saved by
''' Registra carry that namespace.
''' </summary>
<Serializable(), XmlRoot(Namespace:="PIN6")>
Public Class clPIN6
    Inherits clPIN
    ''' <summary>
    ''' XML deserialization needs a parameterless constructor to create the object. The fixed label
    ''' "PIN 6" is passed to the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New("PIN 6")
    End Sub

    Public Sub Registra()
        ' Saves every public property. The file name must stay the same as the one Carica reads.
        Serializzatore.Serializzatore.Serialize(Me, IO.Path.Combine(Archivi.ClGlobal.folderTemp, "PIN6.xml"))
    End Sub

    Public Shared Function Carica() As clPIN6
        Dim fileXML As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "PIN6.xml")
        ' Without a saved file, the caller gets language defaults: Nothing for strings, False for
        ' flags and Date.MinValue for dates.
        If Not IO.File.Exists(fileXML) Then Return New clPIN6
        Return Serializzatore.Serializzatore.DeSerialize(GetType(clPIN6), fileXML)
    End Function
#Region "PIN 6"
    Public Property Attivita As String
    Public Property Attivita_Indirizzo As String
    Public Property Attivita_Civico As String
    Public Property Attivita_CAP As String
    Public Property Attivita_Comune As String
    Public Property Attivita_Provincia As String
    Public Property Attivita_telefono As String
    Public Property Nattivita As String
    Public Property Sottoclasse As String
    Public Property Categoria As String
    Public Property Nattivita2 As String
    Public Property Sottoclasse2 As String
    Public Property Categoria2 As String
    Public Property Nattivita3 As String
    Public Property Sottoclasse3 As String
    Public Property Categoria3 As String

    ''' <summary>
    ''' A date that was never set keeps Date.MinValue, both in a new object and after a save and
    ''' reload.
    ''' </summary>
    Public Property dataProg1 As Date
    Public Property dataProg2 As Date
    Public Property protProg1 As String
    Public Property protProg2 As String

    Public Property ubicazione As Boolean
    Public Property comunicazioni_separazioni As Boolean
    Public Property accesso_mezi_soccorso As Boolean
    Public Property caratteristiche_costruttive As Boolean
    Public Property resistenza_fuoco As Boolean
    Public Property reazione_fuoco As Boolean
    Public Property compartimentazione As Boolean
    Public Property vie_esodo As Boolean
    Public Property controllo_fumi As Boolean
    Public Property aree_impianti As Boolean
    Public Property impianti_elettrici As Boolean
    Public Property illuminazione_sicurezza As Boolean
    Public Property impianti_estinzione As Boolean
    Public Property impianti_rivelazione As Boolean
    Public Property segnaletica_di_sicurezza As Boolean
    Public Property altro As Boolean
    Public Property altro_specifica As String

    Public Property info_generali_attivita As String
    Public Property tipo_intervento As String
    Public Property indicazioni_prevenzione_incendi As String

    ''' <summary>
    ''' Amounts and totals are kept as text, so any arithmetic on them must parse the strings first.
    ''' </summary>
    Public Property Numero_documenti_1 As String
    Public Property Numero_documenti2 As String
    Public Property Versamento As String
    Public Property Data_Versamento As Date
    Public Property Tesoreria_Versamento As String
    Public Property Totale_Versamento As String
    Public Property NAtt1 As String
    Public Property SottCatAtt1 As String
    Public Property TotaleAtt1 As String
    Public Property NAtt2 As String
    Public Property SottCatAtt2 As String
    Public Property TotaleAtt2 As String
    Public Property NAtt3 As String
    Public Property SottCatAtt3 As String
    Public Property TotaleAtt3 As String
    Public Property NAtt4 As String
    Public Property SottCatAtt4 As String
    Public Property TotaleAtt4 As String
    Public Property NAtt5 As String
    Public Property SottCatAtt5 As String
    Public Property TotaleAtt5 As String
    Public Property NAtt6 As String
    Public Property SottCatAtt6 As String
    Public Property TotaleAtt6 As String
#End Region
End Class
