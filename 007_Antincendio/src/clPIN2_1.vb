Imports TERMOLOG.Archivi

''' <summary>
''' The XmlRoot namespace is part of the saved XML, so changing it can stop earlier files from
''' loading.
''' </summary>
<Serializable, System.Xml.Serialization.XmlRoot(Namespace:="PIN2.1")> Public Class clPIN2_1
    Inherits clPIN
#Region "Variabili pin 1"
    'Nuovo insediamento e estensione
    Public Property Nuovo_insediamento As Boolean
    'Ampliamento/modifica di attivita esistente
    'DM7/8/2012 Inserimento panel 2.1.A)
    Public Property Esistente_insediamento As Boolean

    'DM 7/8/2012
    '2.1.A)'
    Public Property Attivita_Pin21 As String

    '2.1.A) dati luogo attivita
    Public Property Attivita_Indirizzo As String
    Public Property Attivita_Civico As String
    Public Property Attivita_CAP As String
    Public Property Attivita_Comune As String
    Public Property Attivita_Provincia As String
    Public Property Attivita_telefono As String
    'DM 7/8/2012 Stop

    '2.1.B)
    Public Property Nattivita As String
    Public Property Sottoclasse As String
    Public Property Categoria As String

    'Eventuale seconda attività (non compresa nell'attività principale )
    'seconda attività
    Public Property Nattivita2 As String
    Public Property Sottoclasse2 As String
    Public Property Categoria2 As String

    'Eventuale terza attività(non compresa nell'attività principale )
    'terza attività
    Public Property Nattivita3 As String
    Public Property Sottoclasse3 As String
    Public Property Categoria3 As String

    ' per  esistente 
    ' elenco attivita
    Public Property Progetti_approvati As Boolean

    ''' <summary>
    ''' Date is not nullable, so an unset date holds Date.MinValue and cannot be told apart from
    ''' that value.
    ''' </summary>
    Public Property Data_progetto As Date
    Public Property Data_progetto2 As Date
    Public Property Nprotocollo2 As String

    ' 3 documentazione tecnica
    ' Progetto -- Altra documentazione tecnica
    ' Progetto--Relazione Tecnica
    Public Property relazionetecnica As Boolean
    Public Property documentazioneTecnica As Boolean
    Public Property Data_Asseverazione As Date
    ' Documentazione di cui al punto 4 dell'allegato 9C, al D.M. 15/5/2020 

    ' Progetto--Documentazione progettuale
    Public Property Doc_prog1 As Boolean
    ' N. atti
    Public Property N_atti As String
    '  N. elaborati
    Public Property N_elaborati As String
    ' Progetto -- Certificazione di scostamento dalla normativa antincendio
    Public Property Doc_prog2 As Boolean
    ' Progetto --Certificazioni di conformità delle strutture resistenti al fuoco
    Public Property Certif_stru As Boolean
    ' N tot modelli
    Public Property Ntotale_modelli As String

    'prodotti
    'modello DM 07/08/2012
    'Dichiarazione di conformità di Materiali-Prodotti/Pareti Perimetrali Verticali e Pareti di Facciata/Pareti di Partizione/ etc.
    Public Property Dic_REI As Boolean

    Public Property Ntotale_modelli_REI As String

    ' 4 dettaglio elenco prodotti
    Public Property I As Boolean
    Public Property N_DC1 As String
    Public Property N_DI1 As String
    Public Property N_CI1 As String
    Public Property II As Boolean
    Public Property N_DC2 As String
    Public Property N_DI2 As String
    Public Property N_CI2 As String

    Public Property III As Boolean
    Public Property N_DC3 As String
    Public Property N_DI3 As String
    Public Property N_CI3 As String

    Public Property IV As Boolean
    Public Property N_DC4 As String
    Public Property N_DI4 As String
    Public Property N_CI4 As String

    Public Property V As Boolean
    Public Property N_DC5 As String
    Public Property N_DI5 As String
    Public Property N_CI5 As String

    Public Property VI As Boolean
    Public Property N_DC6 As String
    Public Property N_DI6 As String
    Public Property N_CI6 As String

    Public Property VII As Boolean
    Public Property N_DC7 As String
    Public Property N_DI7 As String
    Public Property N_CI7 As String

    Public Property VIII As Boolean
    Public Property N_DC8 As String
    Public Property N_DI8 As String
    Public Property N_CI8 As String


    '  'elenco allegati'
    Public Property p5_1 As Boolean
    ''' <summary>
    ''' Counts are kept as text and are not checked against their p5 flag.
    ''' </summary>
    Public Property N_Documenti_altro_1 As String
    Public Property Specifica_documenti_altro1 As String

    Public Property p5_2 As Boolean
    Public Property N_Documenti_altro_2 As String
    Public Property Specifica_documenti_altro2 As String
#End Region

    Sub New()
        MyBase.New("PIN 2.1")

    End Sub

    Sub Registra()
        ' Always writes to the same file in the temporary folder, so each save overwrites the
        ' previous one; Carica reads back this exact path.
        RensaTra.Serializzatore.Serializzatore.Serialize(Me, System.IO.Path.Combine(ClGlobal.folderTemp, "PIN2_1.xml"))
    End Sub

    Public Shared Function Carica() As clPIN2_1
        Dim fileName = System.IO.Path.Combine(ClGlobal.folderTemp, "PIN2_1.xml")
        ' When no file has been saved yet, an empty form is returned, so Booleans are False, Dates
        ' are Date.MinValue and Strings are Nothing.
        If Not System.IO.File.Exists(fileName) Then Return New clPIN2_1

        ' Only this class is read from the file, so renaming or retyping a property can keep
        ' earlier saved files from filling it.
        Return RensaTra.Serializzatore.Serializzatore.DeSerialize(GetType(clPIN2_1), fileName)
    End Function

End Class
