Imports LOGICAL_Strumenti.Utility.Serializzatore
Imports System.Xml.Serialization
Imports System.IO

<Serializable, XmlRoot(namespace:="PIN3.1")>
Public Class clPIN3_1
    Inherits clPIN


    Public Sub New()
        MyBase.New("PIN 3.1")
    End Sub

    Property Attivita As String                 'Dati per la tracciabilita della pratica
    Property Attivita_Indirizzo As String      'Indirizzo
    Property Attivita_Civico As String         'Numero civico
    Property Attivita_CAP As String            'CAP attività
    Property Attivita_Comune As String         'Comune attività
    Property Attivita_Provincia As String      'Provincia attività

    Property Attivita_telefono As String       'Telefono attività
    ''' <summary>
    ''' Date cannot be Nothing, so a date that was never set stays Date.MinValue.
    ''' </summary>
    Property Data_PresSCIA As Date 'Data presentazione SCIA

    Property Firma_Respattivita As String    'Firma del Titolare o Legale rappresentante attività

    Property Data2_PresSCIA As Date 'Data presentazione SCIA

    Property Firma2_Respattivita As String

    Property Data_Sopralluogo As Date      'V.F. effettuato il 

    ' Sezione estinzione
    Property Estinzione As Boolean  'Estinzione ricarica effettuata
    Property Estinzione_controllo As String        'data controllo

    ' Modalita uso fumo
    Property ControlloFumo As Boolean
    Property Descrizione_Controllo_fumo As String

    ' Manutenzione rilevazione fumi
    Property Rivelazione_fumo As Boolean
    Property Descrizione_Rivelazione_fumo As String

    ' Segnalazione allarme
    Property Segnalazione_allarme As Boolean
    Property Descrizione_Segnalazione_antincendio As String

    ' Altri impianti 
    Property Altro_impianto As Boolean
    Property Descrizione_Altro As String

    ' Prodotti utilizzo
    Property Prod1 As Boolean
    Property Prodotti1 As String
    Property Prod2 As Boolean
    Property Prodotti2 As String
    Property Prod3 As Boolean
    Property Prodotti3 As String
    Property Prod4 As Boolean
    Property Prodotti4 As String

    Property Data_asseverazione_31 As Date     'Data

    ''' <summary>
    ''' Writes to the same fixed file name that Carica reads, so the two names must stay identical
    ''' or saved data will not be found.
    ''' </summary>
    Public Sub Registra()

        ' Serializza l'oggetto XmlDoc e salvalo nel file indicato
        Serializzatore.Serialize(Me, Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN3_1.xml"))

    End Sub

    Public Shared Function Carica() As clPIN3_1

        Dim percorso As String = Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN3_1.xml")

        ' When no file has been saved yet, an empty form is returned instead of an error. Strings
        ' are then Nothing, flags False and dates Date.MinValue.
        If Not File.Exists(percorso) Then Return New clPIN3_1

        Return Serializzatore.DeSerialize(GetType(clPIN3_1), percorso)

    End Function

End Class
