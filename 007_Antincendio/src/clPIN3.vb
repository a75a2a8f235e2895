' Holds the answers of a longer fill-in form as plain properties: dates, activity address data, up
' to eight sub-items and up to eight activity number/amount pairs. It stores them as one XML file
' in the shared temporary folder. Registra writes the current instance, and the shared Carica
' reads it back from the same path. When that file does not exist, Carica returns a blank
' instance.
Imports System.Xml.Serialization

<System.Serializable(), XmlRoot(Namespace:="PIN3")>
Public Class clPIN3
  Inherits clPIN

  ''' <summary>
  ''' Dates that are never filled in keep the default Date value. A blank instance from Carica has
  ''' that value in every date field, so callers must treat it as "not set".
  ''' </summary>
  Public Property Data_presentazione As Date
  Public Property Data2_presentazione As Date
  Public Property Data3_presentazione As Date
  Public Property Data4_presentazione As Date
  Public Property Attivita As String
  Public Property Attivita_Indirizzo As String
  Public Property Attivita_Civico As String
  Public Property Attivita_CAP As String
  Public Property Attivita_Comune As String
  Public Property Attivita_Provincia As String
  Public Property Attivita_telefono As String
  Public Property Classe_categoria As String
  Public Property Sotto1 As String
  Public Property Sotto2 As String
  Public Property Sotto3 As String
  Public Property Sotto4 As String
  Public Property Sotto5 As String
  Public Property Sotto6 As String
  Public Property Sotto7 As String
  Public Property Sotto8 As String
  ''' <summary>
  ''' These two flags are independent; nothing in this class stops both from being True or both
  ''' False.
  ''' </summary>
  Public Property Allega_asseverazione As Boolean
  Public Property NOAllega_asseverazione As Boolean
  Public Property Allega_documentazione As Boolean
  Public Property Numero_documenti_1 As String
  Public Property Numero_documenti2 As String
  ''' <summary>
  ''' The payment total and the per-activity amounts below are kept as text, so no sum or numeric
  ''' check is done here.
  ''' </summary>
  Public Property Versamento As String
  Public Property Data_Versamento As Date
  Public Property Tesoreria_Versamento As String
  Public Property Totale_Versamento As String
  ''' <summary>
  ''' Each Nattivita_N pairs with the Euro amount of the same number, from 1 to 8. The first pair's
  ''' amount has no number in its name.
  ''' </summary>
  Public Property Nattivita_1 As String
  Public Property Euro_attivita As String
  Public Property Nattivita_2 As String
  Public Property Euro2_attivita As String
  Public Property Nattivita_3 As String
  Public Property Euro3_attivita As String
  Public Property Nattivita_4 As String
  Public Property Euro4_attivita As String
  Public Property Nattivita_5 As String
  Public Property Euro5_attivita As String
  Public Property Nattivita_6 As String
  Public Property Euro6_attivita As String
  Public Property Nattivita_7 As String
  Public Property Euro7_attivita As String
  Public Property Nattivita_8 As String
  Public Property Euro8_attivita As String
  Public Property Data_Rinnovo As Date
  Public Property Delegato_Data As Date


  Public Sub New()
    MyBase.New("PIN 3")
  End Sub

  Public Sub Registra()
    Dim percorso As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN3.xml")
    RensaTra.Serializzatore.Serializzatore.Serialize(Me, percorso)
  End Sub

  Public Shared Function Carica() As clPIN3
    Dim percorso As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN3.xml")
    If Not System.IO.File.Exists(percorso) Then
      Return New clPIN3
    End If
    ' DirectCast throws InvalidCastException if the deserializer returns an object that is not a
    ' clPIN3.
    Return DirectCast(RensaTra.Serializzatore.Serializzatore.DeSerialize(GetType(clPIN3), percorso), clPIN3)
  End Function
End Class
