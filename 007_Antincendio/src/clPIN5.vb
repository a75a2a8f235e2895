' Holds the fields of the form labelled "PIN 5" and keeps them as one XML file, PIN5.xml, under
' ClGlobal.folderTemp. Registra writes the current instance to that file through Serializzatore,
' and Carica reads it back. Both build the same path, so a load returns what the last save wrote,
' or a blank instance if nothing was saved.
Imports System.Xml.Serialization
Imports LOGICAL_Strumenti.Utility.Serializzatore
Imports TERMOLOG.Archivi

<XmlRoot(Namespace:="PIN5")> _
<Serializable()> _
Public Class clPIN5
    Inherits clPIN

    ''' <summary>
    ''' The two flags are independent Booleans, so the code lets both be True or both be False at
    ''' once.
    ''' </summary>
    Property nuovo_insediamento As Boolean
    Property modifica_attivita_esistente As Boolean
    Property Attivita As String
    Property Attivita_Indirizzo As String
    Property Attivita_Civico As String
    Property Attivita_CAP As String
    Property Attivita_Comune As String
    Property Attivita_Provincia As String
    Property Attivita_telefono As String
    Property Nattivita As String
    Property Sottoclasse As String
    Property Categoria As String
    Property Nattivita2 As String
    Property Sottoclasse2 As String
    Property Categoria2 As String
    Property ubicazione As Boolean
    Property comunicazioni_separazioni As Boolean
    Property accesso_mezi_soccorso As Boolean
    Property caratteristiche_costruttive As Boolean
    Property resistenza_fuoco As Boolean
    Property reazione_fuoco As Boolean
    Property compartimentazione As Boolean
    Property vie_esodo As Boolean
    Property controllo_fumi As Boolean
    Property aree_impianti As Boolean
    Property impianti_elettrici As Boolean
    Property illuminazione_sicurezza As Boolean
    Property impianti_estinzione As Boolean
    Property impianti_rivelazione As Boolean
    Property segnaletica_di_sicurezza As Boolean
    Property altro As Boolean
    Property altro_specifica As String
    Property info_generali_attivita As String
    Property tipo_intervento As String
    Property indicazioni_prevenzione_incendi As String


    Property Numero_documenti_1 As String
    Property Numero_documenti2 As String
    Property Versamento As String

    ''' <summary>
    ''' Date is a value type, so an unset payment date is Date.MinValue rather than Nothing.
    ''' </summary>
    Property Data_Versamento As Date
    Property Tesoreria_Versamento As String
    Property Totale_Versamento As String


    ''' <summary>
    ''' There are six fixed slots of number, subclass/category and total fields instead of a
    ''' collection, so adding a seventh row means adding three more properties.
    ''' </summary>
    Property NAtt1 As String
    Property SottCatAtt1 As String
    Property TotaleAtt1 As String
    Property NAtt2 As String
    Property SottCatAtt2 As String
    Property TotaleAtt2 As String
    Property NAtt3 As String
    Property SottCatAtt3 As String
    Property TotaleAtt3 As String
    Property NAtt4 As String
    Property SottCatAtt4 As String
    Property TotaleAtt4 As String
    Property NAtt5 As String
    Property SottCatAtt5 As String
    Property TotaleAtt5 As String
    Property NAtt6 As String
    Property SottCatAtt6 As String
    Property TotaleAtt6 As String


    ''' <summary>
    ''' XML serialization needs a parameterless constructor; this one also gives the base class its
    ''' "PIN 5" label.
    ''' </summary>
    Public Sub New()
        MyBase.New("PIN 5")
    End Sub

    Public Sub Registra()
        Serializzatore.Serialize(Me, IO.Path.Combine(ClGlobal.folderTemp, "PIN5.xml"))
    End Sub

    Public Shared Function Carica() As clPIN5
        Dim tmp As String = IO.Path.Combine(ClGlobal.folderTemp, "PIN5.xml")
        ' A missing file is not an error here; the caller gets a new instance whose fields are all
        ' at their defaults.
        If IO.File.Exists(tmp) = False Then Return New clPIN5

        ' CType raises InvalidCastException if the deserialized object is not a clPIN5.
        Return CType(Serializzatore.DeSerialize(GetType(clPIN5), tmp), clPIN5)
    End Function


End Class
