' Collects the registry records of the people tied to a project for a print of general project
' data: the studio, owners, client, builder, designers, works directors and certifier. The
' constructor stores the print kind, building, text control and temporary folder, then calls
' CaricaIncarichi, which fills each role field from the building's registry using the IDs held in
' DatiProgetto. Each role field starts as a blank clAnagrafica and is replaced only when its ID is
' nonzero. The read-only Recupero properties return whatever each field holds at that moment.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.strumenti
Namespace Elementi
#Region "Synthesis"
Partial Public Class DatiGeneraliPerStampa
    Inherits DatiGenerali
    Private qualeStampa As frmTermolog.E_QUALE_STAMPA
    ''' <summary>
    ''' Each role field is created blank at declaration, so when its ID is zero, or its lookup
    ''' throws, it still holds an empty record rather than Nothing.
    ''' </summary>
    Dim DatiStudio As New clAnagrafica
    Dim Proprietario As New clAnagrafica
    Dim Proprietario2 As New clAnagrafica
    Dim Committente As New clAnagrafica
    Dim Costruttore As New clAnagrafica
    Dim ProgettistaArchitettonico As New clAnagrafica
    Dim ProgettistaImpiantiTermici As New clAnagrafica
    Dim ProgettistaIlluminazione As New clAnagrafica
    Dim DLIsolamentoEdificio As New clAnagrafica
    Dim DLImpiantiTermici As New clAnagrafica
    Dim DLIlluminazione As New clAnagrafica
    Dim ProgettistaStrutture As New clAnagrafica
    Dim TecnicoCertificatore As New clAnagrafica
    Dim ProgettistaIsolamentoTermico As New clAnagrafica
    Dim ProgettistaSistemaRicambioAria As New clAnagrafica
    Dim DirettoreLavoriSistemaRicambioAria As New clAnagrafica

    ''' <summary>
    ''' Returns whatever CaricaIncarichi left in the field: the looked-up record, or the blank
    ''' default when IDCommittente is zero or its lookup failed.
    ''' </summary>
    Public ReadOnly Property RecuperoCommittente() As clAnagrafica
        Get
            Return Committente
        End Get
    End Property
    Public ReadOnly Property RecuperoProgettistaImpiantiTermici() As clAnagrafica
        Get
            Return ProgettistaImpiantiTermici
        End Get
    End Property

    Public ReadOnly Property RecuperoProgettistaIsolamentoTermico() As clAnagrafica
        Get
            Return ProgettistaIsolamentoTermico
        End Get
    End Property
    Public ReadOnly Property RecuperoProgettistaSistemaRicambioAria() As clAnagrafica
        Get
            Return ProgettistaSistemaRicambioAria
        End Get
    End Property
    Public ReadOnly Property RecuperoDLIsolamentoEdificio() As clAnagrafica
        Get
            Return DLIsolamentoEdificio
        End Get
    End Property
    Public ReadOnly Property RecuperoDLImpiantiTermici() As clAnagrafica
        Get
            Return DLImpiantiTermici
        End Get
    End Property
    Public ReadOnly Property RecuperoDirettoreLavoriSistemaRicambioAria() As clAnagrafica
        Get
            Return DirettoreLavoriSistemaRicambioAria
        End Get
    End Property

    Public ReadOnly Property RecuperoProgettistaIlluminazione() As clAnagrafica
        Get
            Return ProgettistaIlluminazione
        End Get
    End Property
    Public ReadOnly Property RecuperoDLIlluminazione() As clAnagrafica
        Get
            Return DLIlluminazione
        End Get
    End Property
    Public ReadOnly Property RecuperoTecnicoCertificatore() As clAnagrafica
        Get
            Return TecnicoCertificatore
        End Get
    End Property
    Public ReadOnly Property RecuperoDatiStudio() As clAnagrafica
        Get
            Return DatiStudio
        End Get
    End Property
#End Region
    ''' <summary>
    ''' The template path is built from the program's templates folder by the field initializer,
    ''' which runs after the base constructor and before the assignments in the constructor body.
    ''' </summary>
    Private nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Scheda_dati_generali.doc")
    Private txText As TXTextControl.TextControl
    Private folderTemp As String = ""
    Dim Edificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Edificio must be assigned before CaricaIncarichi runs, because every lookup reads
    ''' Edificio.Anagrafica. With a Nothing building each lookup would fail and, under On Error
    ''' Resume Next, leave the role fields at their blank defaults.
    ''' </summary>
    Public Sub New(ByVal _qualeStampa As frmTermolog.E_QUALE_STAMPA, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal Progetto As Archivi.clProgetto, ByVal _txText As TXTextControl.TextControl, ByVal folder As String)
        MyBase.New(Progetto)
        qualeStampa = _qualeStampa
        Edificio = _Edificio
        folderTemp = folder
        txText = _txText
        CaricaIncarichi()
    End Sub

    Private Sub CaricaIncarichi()
        ' With On Error Resume Next, a failing statement is skipped and execution moves to the
        ' next one. A lookup that throws leaves its field unchanged, the remaining roles are still
        ' loaded, and no error reaches the caller.
        On Error Resume Next
        ' The registry reload runs before any lookup. It acts on ClGlobal.edificio, not on the
        ' Edificio passed to the constructor.
        ClGlobal.edificio.RicaricaAnagrafiche()

        ' The studio record is read at key 0 with no check. For the roles below, an ID of 0 means
        ' no one is assigned and the lookup is skipped. For example, IDCommittente = 0 leaves
        ' Committente as the blank instance, while IDCommittente = 12 replaces it with
        ' Edificio.Anagrafica(12).
        DatiStudio = Edificio.Anagrafica(0)
        If DatiProgetto.IDProprietario <> 0 Then
            Proprietario = Edificio.Anagrafica(DatiProgetto.IDProprietario)
        End If

        If DatiProgetto.IDProprietario2 <> 0 Then
            Proprietario2 = Edificio.Anagrafica(DatiProgetto.IDProprietario2)
        End If

        If DatiProgetto.IDCommittente <> 0 Then
            Committente = Edificio.Anagrafica(DatiProgetto.IDCommittente)
        End If

        If DatiProgetto.IDCostruttore <> 0 Then
            Costruttore = Edificio.Anagrafica(DatiProgetto.IDCostruttore)
        End If

        If DatiProgetto.IDProgettistaArchitettonico <> 0 Then
            ProgettistaArchitettonico = Edificio.Anagrafica(DatiProgetto.IDProgettistaArchitettonico)
        End If


        ' Roles loaded here and below are the ones later exposed through the Recupero properties,
        ' so a skipped or failed lookup shows up there as a blank record.
        If DatiProgetto.IDProgettistaImpiantiTermici <> 0 Then
            ProgettistaImpiantiTermici = Edificio.Anagrafica(DatiProgetto.IDProgettistaImpiantiTermici)
        End If
        If DatiProgetto.IDProgettistaIsolamentoTermico <> 0 Then
            ProgettistaIsolamentoTermico = Edificio.Anagrafica(DatiProgetto.IDProgettistaIsolamentoTermico)
        End If

        If DatiProgetto.IDProgettistaSistemaRicambioAria <> 0 Then
            ProgettistaSistemaRicambioAria = Edificio.Anagrafica(DatiProgetto.IDProgettistaSistemaRicambioAria)
        End If
        If DatiProgetto.IDDirettoreLavoriSistemaRicambioAria <> 0 Then
            DirettoreLavoriSistemaRicambioAria = Edificio.Anagrafica(DatiProgetto.IDDirettoreLavoriSistemaRicambioAria)
        End If

        If DatiProgetto.IDDirettoreLavoriIsolamentoEdificio <> 0 Then
            DLIsolamentoEdificio = Edificio.Anagrafica(DatiProgetto.IDDirettoreLavoriIsolamentoEdificio)
        End If

        If DatiProgetto.IDDirettoreLavoriImpiantiTermici <> 0 Then
            DLImpiantiTermici = Edificio.Anagrafica(DatiProgetto.IDDirettoreLavoriImpiantiTermici)
        End If

        If DatiProgetto.IDProgettistaStrutture <> 0 Then
            ProgettistaStrutture = Edificio.Anagrafica(DatiProgetto.IDProgettistaStrutture)
        End If

        If DatiProgetto.IDTecnicoCertificatore <> 0 Then
            TecnicoCertificatore = Edificio.Anagrafica(DatiProgetto.IDTecnicoCertificatore)
        End If

        If DatiProgetto.IDProgettistaIlluminazione <> 0 Then
            ProgettistaIlluminazione = Edificio.Anagrafica(DatiProgetto.IDProgettistaIlluminazione)
        End If

        ' Each block reads its own ID and writes its own field, so the order of these blocks does
        ' not change the result.
        If DatiProgetto.IDDirettoreLavoriIlluminazione <> 0 Then
            DLIlluminazione = Edificio.Anagrafica(DatiProgetto.IDDirettoreLavoriIlluminazione)
        End If

    End Sub

End Class
End Namespace
