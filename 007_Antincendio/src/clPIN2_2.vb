' Holds the PIN 2.2 data as public properties and persists it as PIN2_2.xml under
' ClGlobal.folderTemp. Registra writes the instance there and the shared Carica reads it back, so
' both must build the same path. Carica returns a fresh instance when nothing has been saved yet.
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti.Utility.Serializzatore

''' <summary>
''' Saved files carry the root namespace PIN2.2, so changing it can stop earlier files from matching
''' this class on load.
''' </summary>
<Xml.Serialization.XmlRoot(Namespace:="PIN2.2"), [Serializable]>
Public Class clPIN2_2
    Inherits clPIN

    ' ------------------------- 2.2 -----------------------

    Public Property Pagine_Certificazione As String
    Public Property Tavole_Certificazione As String
    Public Property Data_CERT_REI As DateTime
    Public Property N_Fuoco As String
    Public Property Elemento_Fuoco As String
    Public Property Resistenza_Fuoco As String
    Public Property Descrizione_Fuoco As String
    Public Property Metodo_sperimentale As Boolean
    Public Property Metodo_tabellare As Boolean
    Public Property Metodo_analitico As Boolean
    Public Property Allegato_Fuoco As String
    Public Property Allegato2_Fuoco As String
    Public Property Allegato3_Fuoco As String
    Public Property Allegato4_Fuoco As String
    ''' <summary>
    ''' The bis group repeats the group above for a second entry. Its Metodo flags, like those
    ''' above, are independent Booleans, so more than one may be True.
    ''' </summary>
    Public Property Nbis_Fuoco As String
    Public Property Elementobis_Fuoco As String
    Public Property Resistenzabis_Fuoco As String
    Public Property Descrizionebis_Fuoco As String
    Public Property Metodobis_sperimentale As Boolean
    Public Property Metodobis_tabellare As Boolean
    Public Property Metodobis_analitico As Boolean
    Public Property Allegatobis_Fuoco As String
    Public Property Allegato2bis_Fuoco As String
    Public Property Allegato3bis_Fuoco As String
    Public Property Allegato4bis_Fuoco As String

    Public Sub New()
        'eredito la descrizione dei clPIN
        MyBase.New("PIN 2.2")
    End Sub

    Public Sub Registra()
        Serializzatore.Serialize(Me, IO.Path.Combine(ClGlobal.folderTemp, "PIN2_2.xml"))
    End Sub

    Public Shared Function Carica() As clPIN2_2
        Dim nomeFile = IO.Path.Combine(ClGlobal.folderTemp, "PIN2_2.xml")
        ' With no saved file the result is a new instance. Its strings are Nothing, its Booleans
        ' False and Data_CERT_REI is DateTime.MinValue.
        If Not IO.File.Exists(nomeFile) Then Return New clPIN2_2

        Return Serializzatore.DeSerialize(GetType(clPIN2_2), nomeFile)
    End Function
End Class
