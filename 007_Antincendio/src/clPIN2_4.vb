' Holds the PIN 2.4 data, nine CERT flags plus plant, designer and date fields, and stores it in
' PIN2_4.xml under ClGlobal.folderTemp. Registra and the shared Carica must build the same path,
' since Carica only reads what Registra wrote.
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti.Utility.Serializzatore

<Xml.Serialization.XmlRoot(Namespace:="PIN2.4"), [Serializable]>
Public Class clPIN2_4
    Inherits clPIN

    '------------------------- 2.4 -----------------------

    Public Property CERT1 As Boolean
    Public Property CERT2 As Boolean
    Public Property CERT3 As Boolean
    Public Property CERT4 As Boolean
    Public Property CERT5 As Boolean
    Public Property CERT6 As Boolean
    Public Property CERT7 As Boolean
    Public Property CERT8 As Boolean
    Public Property CERT9 As Boolean
    Public Property Denominazione_impianto As String
    Public Property Descrizione_impianto As String
    Public Property Progettista_Cognome_Nome As String
    Public Property Data_prog As DateTime
    Public Property Disp_prev_inc As String
    Public Property ALTRO_specificare As String
    Public Property ALTRO_specificare2 As String
    Public Property Data_DICH_IMP As DateTime

    Public Sub New()
        'eredito la descrizione dei clPIN
        MyBase.New("PIN 2.4")
    End Sub

    Public Sub Registra()
        Serializzatore.Serialize(Me, IO.Path.Combine(ClGlobal.folderTemp, "PIN2_4.xml"))
    End Sub

    Public Shared Function Carica() As clPIN2_4
        Dim nomeFile = IO.Path.Combine(ClGlobal.folderTemp, "PIN2_4.xml")
        ' A missing file is not an error. The caller gets a new instance whose Data_prog and
        ' Data_DICH_IMP are DateTime.MinValue and whose CERT flags are all False.
        If Not IO.File.Exists(nomeFile) Then Return New clPIN2_4

        Return Serializzatore.DeSerialize(GetType(clPIN2_4), nomeFile)
    End Function
End Class
