' Holds the fields of a fire-safety form as a serializable subclass of clPIN: project approval,
' the activity's address, up to four activity/subclass pairs, SCIA holder details, payment data
' and six derogation rows. Registra writes the current instance as XML to a fixed file in the temp
' folder, and the shared Carica reads that file back. When no file exists, Carica returns a new
' default instance.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports LOGICAL_Strumenti.Utility.Serializzatore

<Serializable()> _
<XmlRoot(Namespace:="PIN2")> _
Public Class clPIN2
    Inherits clPIN

    Public Property Progetti_approvati As Boolean
    ''' <summary>
    ''' DateTime values cannot be Nothing, so an unset date is DateTime.MinValue in a new instance.
    ''' </summary>
    Public Property Data_progetto As DateTime
    Public Property Data_progetto2 As DateTime
    Public Property Nprotocollo2 As String
    Public Property relazionetecnica As Boolean
    Public Property documentazioneTecnica As Boolean
    Public Property Attivita_Pin21 As String
    Public Property Attivita_Indirizzo As String
    Public Property Attivita_Civico As String
    Public Property Attivita_CAP As String
    Public Property Attivita_Comune As String
    Public Property Attivita_Provincia As String
    Public Property Attivita_telefono As String
    ''' <summary>
    ''' The activity number and subclass use numbered suffixes (none, 2, 3, 4) as four fixed
    ''' parallel slots rather than a list.
    ''' </summary>
    Public Property Nattivita As String
    Public Property Sottoclasse As String
    Public Property Nattivita2 As String
    Public Property Sottoclasse2 As String
    Public Property Nattivita3 As String
    Public Property Sottoclasse3 As String
    Public Property Nattivita4 As String
    Public Property Sottoclasse4 As String
    Public Property Nominativo_SCIA As String
    Public Property Indirizzo_SCIA As String
    Public Property Civico_SCIA As String
    Public Property CAP_SCIA As String
    Public Property Comune_SCIA As String
    Public Property Provincia_SCIA As String
    Public Property RTV As Boolean
    Public Property Versamento As String
    Public Property Data_Versamento As DateTime
    Public Property Tesoreria_Versamento As String
    Public Property Totale_Versamento As String
    ''' <summary>
    ''' Each of the six derogation rows groups Deroga, Categoria, Ricorso and Euro under the same
    ''' suffix, with none for the first and 2–6 after.
    ''' </summary>
    Public Property Deroga_Nattivita As String
    Public Property Categoria As String
    Public Property Ricorso As Boolean
    Public Property Euro_attivita As String
    Public Property Deroga2_Nattivita As String
    Public Property Categoria2 As String
    Public Property Ricorso2 As Boolean
    Public Property Euro2_attivita As String
    Public Property Deroga3_Nattivita As String
    Public Property Categoria3 As String
    Public Property Ricorso3 As Boolean
    Public Property Euro3_attivita As String
    Public Property Deroga4_Nattivita As String
    Public Property Categoria4 As String
    Public Property Ricorso4 As Boolean
    Public Property Euro4_attivita As String
    Public Property Deroga5_Nattivita As String
    Public Property Categoria5 As String
    Public Property Ricorso5 As Boolean
    Public Property Euro5_attivita As String
    Public Property Deroga6_Nattivita As String
    Public Property Categoria6 As String
    Public Property Ricorso6 As Boolean
    Public Property Euro6_attivita As String
    Public Property Data_SCIA As DateTime


    ''''''' -- costruttori -- '''''''

    Public Sub New()
        ' The parameterless constructor also lets XmlSerializer create the instance when
        ' deserializing.
        MyBase.New("PIN 2")
    End Sub

    ''''''' -- metodi -- '''''''

    Public Sub Registra()
        Dim percorso As String
        ' Registra uses the same fixed path as Carica, so each save overwrites the single stored
        ' form.
        percorso = Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN2.xml")
        Serializzatore.Serialize(Me, percorso)
    End Sub

    Public Shared Function Carica() As clPIN2
        Dim percorso As String
        Dim PIN As clPIN2
        percorso = Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN2.xml")
        If Not File.Exists(percorso) Then
            PIN = New clPIN2
        Else
            ' DeSerialize returns Object, so the result is cast back to clPIN2.
            PIN = CType(Serializzatore.DeSerialize(GetType(clPIN2), percorso), clPIN2)
        End If
        Return PIN
    End Function

End Class
