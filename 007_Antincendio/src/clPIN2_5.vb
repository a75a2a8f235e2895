' Holds the answers of one fill-in form as plain properties and stores them as one XML file in the
' shared temporary folder. Registra writes the current instance there, and the shared Carica reads
' it back. Both build the same path, so a change to the file name must be made in both.
Imports System.Xml.Serialization

<System.Serializable(), XmlRoot(Namespace:="PIN2.5")>
Public Class clPIN2_5
  Inherits clPIN

  Public Property CERT1 As Boolean
  Public Property CERT2 As Boolean
  Public Property CERT3 As Boolean
  Public Property CERT4 As Boolean
  Public Property CERT5 As Boolean
  Public Property CERT6 As Boolean
  Public Property CERT7 As Boolean
  Public Property CERT8 As Boolean
  Public Property CERT9 As Boolean
  Public Property Denominazione_Impianto As String
  Public Property Descrizione_Impianto As String
  Public Property Disposizioni As Boolean
  Public Property Disposizioni_testo As String
  Public Property Norme As Boolean
  Public Property Disposizioni_UNI As String
  Public Property Data_CERT_IMP As Date


  Public Sub New()
    ' Passes the form label to the base class; Carica also uses this constructor to return a blank
    ' form.
    MyBase.New("PIN 2.5")
  End Sub

  Public Sub Registra()
    Dim percorso As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN2_5.xml")
    RensaTra.Serializzatore.Serializzatore.Serialize(Me, percorso)
  End Sub

  Public Shared Function Carica() As clPIN2_5
    Dim percorso As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN2_5.xml")
    ' When nothing has been saved yet, the caller gets an empty instance instead of an error, so
    ' every property keeps its type's default value.
    If Not System.IO.File.Exists(percorso) Then
      Return New clPIN2_5
    End If
    Return DirectCast(RensaTra.Serializzatore.Serializzatore.DeSerialize(GetType(clPIN2_5), percorso), clPIN2_5)
  End Function
End Class
