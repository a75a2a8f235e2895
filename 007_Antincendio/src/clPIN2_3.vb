' Holds the PIN 2.3 data and saves it to PIN2_3.xml under ClGlobal.folderTemp. Registra writes the
' instance and the shared Carica reads it back from the same combined path. Carica returns a
' default instance when that file does not exist yet.
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti.Utility.Serializzatore

<Xml.Serialization.XmlRoot(Namespace:="PIN2.3"), [Serializable]>
Public Class clPIN2_3
    Inherits clPIN

    ' ------------------------- 2.3 -----------------------

    Public Property Pagine_Certificazione As String
    Public Property Tavole_Certificazione As String
    Public Property Data_DICH_PROD As DateTime
    Public Property Numero_Identificativo As String
    Public Property Classe_Reazione As String
    Public Property Classe_Resistenza As String
    Public Property Dati_Commerciali As String
    Public Property Dic_conformita As Boolean
    Public Property Copia_CE As Boolean
    Public Property Prova As Boolean
    Public Property Rapporti_prova As Boolean
    Public Property Corretta_posa As Boolean
    Public Property Dop As Boolean
    Public Property Altro_23 As Boolean
    Public Property Altri_allegati As String

    ''' <summary>
    ''' XML deserialization needs a public parameterless constructor to rebuild the object. This one
    ''' also passes the base clPIN the label PIN 2.3.
    ''' </summary>
    Public Sub New()
        'eredito la descrizione dei clPIN
        MyBase.New("PIN 2.3")
    End Sub

    Public Sub Registra()
        Serializzatore.Serialize(Me, IO.Path.Combine(ClGlobal.folderTemp, "PIN2_3.xml"))
    End Sub

    Public Shared Function Carica() As clPIN2_3
        Dim nomeFile = IO.Path.Combine(ClGlobal.folderTemp, "PIN2_3.xml")
        If Not IO.File.Exists(nomeFile) Then Return New clPIN2_3

        Return Serializzatore.DeSerialize(GetType(clPIN2_3), nomeFile)
    End Function
End Class
