' Keeps the data of a PIN 7 form as a serializable object stored in one fixed XML file in the
' shared temporary folder. Registra writes the current instance there, and the shared Carica reads
' it back. Carica returns an empty instance when the file does not exist, so it can run before any
' Registra.
Imports LOGICAL_Strumenti
<System.Serializable(), System.Xml.Serialization.XmlRoot(Namespace:="PIN7")> Public Class clPIN7 : Inherits clPIN
    Public Property Titolo_subentro As String
    Public Property Attivita As String
    Public Property Attivita_Indirizzo As String
    Public Property Attivita_Civico As String
    Public Property Attivita_CAP As String
    Public Property Attivita_Comune As String
    Public Property Attivita_Provincia As String
    Public Property Attivita_telefono As String
    Public Property Pratica_VVF As String
    Public Property Attivita1_Categoria As String
    Public Property Attivita2_Categoria As String
    Public Property Attivita3_Categoria As String
    Public Property Attivita4_Categoria As String
    Public Property Attivita5_Categoria As String
    Public Property Attivita6_Categoria As String
    Public Property Attivita7_Categoria As String
    Public Property Attivita8_Categoria As String
    Public Property Data_Voltura As DateTime
    Sub New()
        ' Passes the label "PIN 7" to the base constructor.
        MyBase.New("PIN 7")
    End Sub
    Sub Registra()
        ' Overwrites PIN7.xml, the same path Carica reads from.
        RensaTra.Serializzatore.Serializzatore.Serialize(Me, IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN7.xml"))
    End Sub
    Shared Function Carica() As clPIN7
        Dim path As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN7.xml")
        ' A missing file gives a fresh object with default values, not an error.
        If Not IO.File.Exists(path) Then Return New clPIN7
        Return RensaTra.Serializzatore.Serializzatore.DeSerialize(GetType(clPIN7), path)
    End Function
End Class
