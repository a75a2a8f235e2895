' Launches an external program and a second executable from the same installation. It can also
' start the first program in a wizard mode preloaded with data from the current project. Every
' launcher verifies the installation with the trial offer on, resolves the executable through the
' base class, and shows a message if it is missing. For wizard mode, CreaFileWizard serializes a
' DatiWizard to an XML file in the documents folder. It calls CreaFilePersona to write the
' client's record as a separate XML file, and GetCodificaDomande to encode a per-question flag.
' The files are written before the program is started.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports RensaTra.Serializzatore

Public Class gestioneFileSchedulog
    Inherits gestioneFileLogical

    ''' <summary>
    ''' Appends a subfolder to the base address, so this class's trial archive is downloaded from
    ''' there.
    ''' </summary>
    Protected Overrides ReadOnly Property URL_PROVA As String
        Get
            Return MyBase.URL_PROVA & "schedulog3/"
        End Get
    End Property

    Protected Overrides ReadOnly Property NomeProgramma As String
        Get
            Return "SCHEDULOG 3"
        End Get
    End Property

    Protected Overrides ReadOnly Property DownloaderProva As String
        Get
            Return "Downloader_SCHEDULOG.zip"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaOperativo As String
        Get
            Return "SCHEDULOG 3"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaProva As String
        Get
            Return "PROVA SCHEDULOG 3"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyOperativo As String
        Get
            Return "{EA2DE6F0-05B7-405D-80FD-0B40BBF1869A}"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyProva As String
        Get
            Return "{5FF308CB-9F3F-4B81-9431-C2CCBDA2AE31}"
        End Get
    End Property

    Public Sub ApriSchedulog()

        On Error Resume Next

        If (VerificaInstallazione(True)) Then

            Dim pathEseguibile As String = PercorsoEseguibile("Schedulog3.exe")
            If String.IsNullOrEmpty(pathEseguibile) Then
                MsgBox($"Non trovo {NomeProgramma}, prova a reinstallarlo.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                Process.Start(pathEseguibile)
            End If
        End If

    End Sub

    Public Sub ApriSchedulog_Antincendio()

        On Error Resume Next

        If (VerificaInstallazione(True)) Then

            ' Looked up with the same PercorsoEseguibile search, so it must sit in the same
            ' installation folder as the main executable.
            Dim pathEseguibile As String = PercorsoEseguibile("Antincendio.exe")
            If String.IsNullOrEmpty(pathEseguibile) Then
                MsgBox($"Non trovo {NomeProgramma}, prova a reinstallarlo.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                Process.Start(pathEseguibile)
            End If
        End If

    End Sub

    Public Sub ApriWizard()

        On Error Resume Next

        If (VerificaInstallazione(True)) Then

            Dim pathEseguibile As String = PercorsoEseguibile("Schedulog3.exe")
            If String.IsNullOrEmpty(pathEseguibile) Then
                MsgBox($"Non trovo {NomeProgramma}, prova a reinstallarlo.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                ' The wizard file must exist before the program starts. If writing it throws, this
                ' sub's resume-next carries on and the program still starts.
                CreaFileWizard()
                Process.Start(pathEseguibile, Chr(34) & "wizard")
            End If
        End If

    End Sub

    Private Sub CreaFileWizard()

        Dim fileWizard As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin", "Wizardone.xml")

        ' A previous wizard file is deleted first, so a failed serialization leaves no old file
        ' behind.
        If (IO.File.Exists(fileWizard)) Then
            IO.File.Delete(fileWizard)
        End If

        Dim datiTermolog As New SCHEDULOG.DatiWizard
        With datiTermolog
            .Comune = ClGlobal.prog.istanzaComune.Nome
            .Indirizzo = ClGlobal.prog.Indirizzo
            .Civico = ClGlobal.prog.NCivico
            ' Only a positive client ID produces a person file; otherwise Committente keeps the
            ' DatiWizard default.
            If ClGlobal.prog.IDCommittente > 0 Then
                ' Committente holds the GUID that also names the person XML written alongside,
                ' which links the two files.
                .Committente = CreaFilePersona(ClGlobal.prog.IDCommittente)
            End If
            .Progettista = String.Empty
            .Coordinatore = String.Empty
            ' The start date is always the current day, not a value taken from the project.
            .DataInizio = Today
            .ImpresaUnica = False
            .CodificaDomande_SCH = GetCodificaDomande()
        End With

        ' This sub has no resume-next, so a serialization error propagates to ApriWizard.
        Serializzatore.Serialize(datiTermolog, fileWizard)

    End Sub

    Private Function CreaFilePersona(id As Integer) As String
        On Error Resume Next
        If String.IsNullOrEmpty(id) Then Return String.Empty
        Dim archivio As New Archivi.Elementi.clAnagrafica
        ' An ID that is not above zero after loading means no record was found, so no file is
        ' written and an empty string is returned.
        archivio.RetrieveFromDbSqlce(id, False)
        If archivio.ID <= 0 Then Return String.Empty
        Dim file As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin", archivio.GUID & ".xml")
        ' An older file for the same GUID is replaced.
        If (IO.File.Exists(file)) Then IO.File.Delete(file)

        Dim p As New SCHEDULOG.Persona

        With p
            .GUID = archivio.GUID
            .Nome = archivio.Nome
            .Cognome = archivio.Cognome
            .CodiceFiscale = archivio.cf
            .PartitaIva = archivio.piva
            .Appellativo = archivio.titolo
            .TitoloStudi = String.Empty
            .Comune_Nascita = archivio.citta_nascita
            .Data_Nascita = archivio.data_nascita
            .Comune_Residenza = archivio.citta_abitazione
            .CAP_Residenza = archivio.cap_abitazione
            .Indirizzo_Residenza = archivio.indirizzo_abitazione
            .Civico_Residenza = archivio.CivicoAbitazione
            .Comune_Studio = archivio.citta_studio
            .CAP_Studio = archivio.cap_studio
            .Indirizzo_Studio = archivio.indirizzo_studio
            .Civico_Studio = archivio.CivicoStudio
            .AlboProfessionale = archivio.iscrizionealboprofessionale
            .NrAlboProfessionale = archivio.Niscrizionealboprofessionale
            .AlboCertificatori = archivio.iscrizionealbocertificatori
            .NrAlboCertificatori = archivio.Niscrizionealbocertificatori
            .EMail = archivio.email
            .Sito = archivio.Sito
            .Skype = archivio.skype
            .Telefono_Residenza = archivio.tel_abitazione
            .Cellulare_Residenza = archivio.cell_abitazione
            .Telefono_Studio = archivio.tel_studio
            .Cellulare_Studio = archivio.cell_studio
            .Fax_Studio = archivio.fax_studio
        End With

        Serializzatore.Serialize(p, file)

        ' The returned GUID is the file's base name, e.g. GUID g gives g.xml in the same folder as
        ' the wizard file.
        Return archivio.GUID

    End Function

    Private Function GetCodificaDomande() As String

        On Error Resume Next

        ' The list starts with a lone "0", so the encoding always begins with "0_".
        Dim digitCodici As New List(Of String) From {"0"}

        ' Enum.GetValues returns the members ordered by underlying value, and that fixes the order
        ' of the encoded entries.
        For Each item As SCHEDULOG.Domande In System.Enum.GetValues(GetType(SCHEDULOG.Domande))

            ' Assigning the Integer 0 to a String gives "0"; each Case with no body keeps this
            ' value.
            Dim digit As String = 0

            Select Case item
                Case SCHEDULOG.Domande.S1_Committente
                    ' The client question is always marked 1.
                    digit = 1
                Case SCHEDULOG.Domande.S2_Progettista
                Case SCHEDULOG.Domande.S3_Coordinatore
                Case SCHEDULOG.Domande.S4_LottiFunzionali
                    ' TipoIntervento_Legge90 values 6 and 7 give 1; any other value gives 0. S16
                    ' below follows the same rule.
                    If ClGlobal.prog.TipoIntervento_Legge90 = 6 Or ClGlobal.prog.TipoIntervento_Legge90 = 7 Then
                        'DEM
                        digit = 1
                    Else
                        'DL
                        digit = 0
                    End If
                Case SCHEDULOG.Domande.S5_ZoneClimatiche
                Case SCHEDULOG.Domande.S6_Inquadramento_territoriale
                Case SCHEDULOG.Domande.S7_Rilievo
                Case SCHEDULOG.Domande.S8_Accessori
                Case SCHEDULOG.Domande.S9_Sistema_Impiantistico
                Case SCHEDULOG.Domande.S10_Superfici
                Case SCHEDULOG.Domande.S11_Trasmittanze
                Case SCHEDULOG.Domande.S12_Trasmittanze_Verifica
                Case SCHEDULOG.Domande.S13_Portate_Aerauliche
                Case SCHEDULOG.Domande.S14_Efficienze_Rendimenti
                Case SCHEDULOG.Domande.S15_Ponti_Termici
                Case SCHEDULOG.Domande.S16_Ponti_Termici_Verifica
                    If ClGlobal.prog.TipoIntervento_Legge90 = 6 Or ClGlobal.prog.TipoIntervento_Legge90 = 7 Then
                        'DEM
                        digit = 1
                    Else
                        'DL
                        digit = 0
                    End If
                Case SCHEDULOG.Domande.S17_FontiRinnovabili_SolareTermico
                    ' 1 when the building has at least one solar thermal entry, otherwise 0; S18
                    ' does the same for photovoltaic entries.
                    digit = CStr(IIf((ClGlobal.edificio.SolariTermici.Count > 0), 1, 0))
                Case SCHEDULOG.Domande.S18_FontiRinnovabili_SolareFotovoltaico
                    digit = CStr(IIf((ClGlobal.edificio.SolariFotovoltaici.Count > 0), 1, 0))
                Case SCHEDULOG.Domande.S19_Generatori
                Case SCHEDULOG.Domande.S20_Efficienze_Rendimenti_CALCOLI_DEM
                Case SCHEDULOG.Domande.S21_Rete_Fluidovettore
                Case SCHEDULOG.Domande.S22_Rete_Dimensionamento
                Case SCHEDULOG.Domande.S23_Rete_Coibentazione
                Case SCHEDULOG.Domande.S24_Distribuzione
                Case SCHEDULOG.Domande.S25_Emissione
                Case SCHEDULOG.Domande.S26_Regolazione
                Case SCHEDULOG.Domande.S27_Indici_Prestazione
                Case SCHEDULOG.Domande.S28_Indici_Illuminazione
                Case SCHEDULOG.Domande.S29_Impianto_FTV
                Case SCHEDULOG.Domande.S30_Note_Generali
                Case SCHEDULOG.Domande.S31_Prestazione_Involucro
            End Select

            ' Each entry is the member name with its digit appended, e.g.
            ' S17_FontiRinnovabili_SolareTermico1.
            digitCodici.Add(item.ToString & digit)

        Next

        ' Example: "0_S1_Committente1_S2_Progettista0_...". Member names contain underscores too,
        ' so the separator alone does not mark where one entry ends.
        Return String.Join("_", digitCodici)

    End Function

End Class
