' Holds one PIN1 form's data as public properties and saves it to a fixed file, PIN1.xml, in the
' temporary folder given by TERMOLOG.Archivi.ClGlobal. Registra writes the current instance to
' that path through Serializzatore. The shared Carica reads the same path back. Because both use
' the same path, Carica returns the last saved form, or a blank one if nothing has been saved yet.
Imports System.Xml.Serialization
Imports LOGICAL_Strumenti.Utility

''' <summary>
''' XmlRoot places the root element in the "PIN1" namespace when the object is serialized as XML.
''' </summary>
<Serializable(), XmlRoot(Namespace:="PIN1")>
Public Class clPIN1
    Inherits clPIN

#Region "Proprietà"
    Public Property Nuovo_insediamento As Boolean
    Public Property Esistente_insediamento As Boolean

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

    Public Property Nattivita4 As String
    Public Property Sottoclasse4 As String
    Public Property Categoria4 As String

    Public Property Informazioni_Attivita As String
    Public Property Informazioni_Progetto As String
    Public Property RTV As Boolean

    Public Property Deroga_nFascicoli As String
    Public Property Deroga_nElaborati As String

    Public Property Versamento As String
    ''' <summary>
    ''' Data_Versamento is a non-nullable Date, so an unset payment date holds Date.MinValue rather
    ''' than being empty.
    ''' </summary>
    Public Property Data_Versamento As Date
    Public Property Tesoreria_Versamento As String
    Public Property Totale_Versamento As String

    Public Property NAtt1 As String
    Public Property SottCatAtt1 As String
    Public Property RTORTVAtt1 As Boolean
    Public Property TotaleAtt1 As String

    Public Property NAtt2 As String
    Public Property SottCatAtt2 As String
    Public Property RTORTVAtt2 As Boolean
    Public Property TotaleAtt2 As String

    Public Property NAtt3 As String
    Public Property SottCatAtt3 As String
    Public Property RTORTVAtt3 As Boolean
    Public Property TotaleAtt3 As String

    Public Property NAtt4 As String
    Public Property SottCatAtt4 As String
    Public Property RTORTVAtt4 As Boolean
    Public Property TotaleAtt4 As String

    Public Property NAtt5 As String
    Public Property SottCatAtt5 As String
    Public Property RTORTVAtt5 As Boolean
    Public Property TotaleAtt5 As String

    Public Property NAtt6 As String
    Public Property SottCatAtt6 As String
    Public Property RTORTVAtt6 As Boolean
    Public Property TotaleAtt6 As String
#End Region

    Public Sub New()
        ' Every instance passes the same fixed text "PIN 1" to the base constructor.
        MyBase.New("PIN 1")
    End Sub


    Public Sub Registra()
        ' The path is the same one Carica reads, so each save targets the single file Carica will
        ' load.
        Serializzatore.Serializzatore.Serialize(Me, IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN1.xml"))
    End Sub
    Public Shared Function Carica() As clPIN1
        Dim path As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "PIN1.xml")
        ' With no saved file, callers get a new instance whose properties hold defaults (False,
        ' Nothing, Date.MinValue) instead of an error.
        If Not IO.File.Exists(path) Then Return New clPIN1
        ' The type passed to DeSerialize matches the class, so the loaded object is returned as a
        ' clPIN1.
        Return Serializzatore.Serializzatore.DeSerialize(GetType(clPIN1), path)
    End Function

End Class
