' Holds a person's identity, professional registration, home and office addresses and contact
' details as a serializable record whose XML root element is placed in the "Relazione" namespace.
' The constructor clears IgnoraAnagrafica and then calls Init, which writes the auto-property
' backing fields directly.
Namespace SCHEDULOG

<Serializable()> <Xml.Serialization.XmlRoot(Namespace:="Relazione")> Public Class Persona
    ''' <summary>
    ''' The constructor sets this to False.
    ''' </summary>
    Public Property IgnoraAnagrafica As Boolean
    Public Property ID As Integer

    Public Property GUID As String
    Public Property Nome As String
    Public Property Cognome As String
    Public Property CodiceFiscale As String
    Public Property PartitaIva As String
    Public Property Appellativo As String
    Public Property TitoloStudi As String
    Public Property Comune_Nascita As String
    ''' <summary>
    ''' Nullable, so a missing birth date is Nothing rather than Date.MinValue.
    ''' </summary>
    Public Property Data_Nascita As Date?
    Public Property Comune_Residenza As String
    Public Property CAP_Residenza As String
    Public Property Indirizzo_Residenza As String
    Public Property Civico_Residenza As String
    Public Property Comune_Studio As String
    Public Property CAP_Studio As String
    Public Property Indirizzo_Studio As String
    Public Property Civico_Studio As String
    Public Property AlboProfessionale As String
    Public Property NrAlboProfessionale As String
    Public Property AlboCertificatori As String
    Public Property NrAlboCertificatori As String
    Public Property EMail As String
    Public Property Sito As String
    Public Property Skype As String
    Public Property Telefono_Residenza As String
    Public Property Cellulare_Residenza As String
    Public Property Telefono_Studio As String
    Public Property Cellulare_Studio As String
    Public Property Fax_Studio As String

    ''' <summary>
    ''' Read-only, so code outside the class cannot set it; inside the class it can be written only
    ''' through _IDAnagrafica, which Init sets to 0. XmlSerializer does not write read-only
    ''' properties.
    ''' </summary>
    Public ReadOnly Property IDAnagrafica As Integer

    Public Sub New()
        MyBase.New()

        IgnoraAnagrafica = False

        Init()
    End Sub

    ''' <summary>
    ''' Sets the text fields to "" and the birth date to Nothing. Nome and GUID are not assigned
    ''' here, so they stay Nothing, and ID stays 0.
    ''' </summary>
    Private Sub Init()
        _Cognome = ""
        _CodiceFiscale = ""
        _PartitaIva = ""
        _Appellativo = ""
        _TitoloStudi = ""
        _Comune_Nascita = ""
        _Data_Nascita = Nothing
        _Comune_Residenza = ""
        _CAP_Residenza = ""
        _Indirizzo_Residenza = ""
        _Civico_Residenza = ""
        _Comune_Studio = ""
        _CAP_Studio = ""
        _Indirizzo_Studio = ""
        _Civico_Studio = ""
        _AlboProfessionale = ""
        _NrAlboProfessionale = ""
        _AlboCertificatori = ""
        _NrAlboCertificatori = ""
        _EMail = ""
        _Sito = ""
        _Skype = ""
        _Telefono_Residenza = ""
        _Cellulare_Residenza = ""
        _Telefono_Studio = ""
        _Cellulare_Studio = ""
        _Fax_Studio = ""
        _IDAnagrafica = 0
    End Sub

End Class

End Namespace
