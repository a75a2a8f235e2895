' Keeps the state of the open Antincendio pratica in one shared facade, clPratica. It lazily
' builds three things: a DatiPiano that is serialized to XML, an ArchivioPratica whose records are
' read from the database on first access, and an ArchivioPIN whose form objects are loaded through
' Carica on first access. Nuovo and Carica replace Piano and drop both cached archives, so the
' next property access reloads them. Salva writes Piano to a fixed temp path, records a
' recent-file entry with thumbnail and text, and stores the regola tecnica for Carica to read
' back.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio

''' <summary>
''' Each PIN object is loaded once, on first read, and stays cached until clPratica discards this
''' instance in Nuovo or Carica.
''' </summary>
Public Class ArchivioPIN


    Private _PIN1 As clPIN1
    Private _PIN2 As clPIN2
    Private _PIN2_1 As clPIN2_1
    Private _PIN2_2 As clPIN2_2
    Private _PIN2_3 As clPIN2_3
    Private _PIN2_4 As clPIN2_4
    Private _PIN2_5 As clPIN2_5
    Private _PIN3 As clPIN3
    Private _PIN3_1 As clPIN3_1
    Private _PIN4 As clPIN4
    Private _PIN5 As clPIN5
    Private _PIN6 As clPIN6
    Private _PIN7 As clPIN7


    ''' <summary>
    ''' Friend, so instances come only from inside the assembly, here through clPratica.ArchivioPIN.
    ''' </summary>
    Friend Sub New()

    End Sub

    ''' <summary>
    ''' Every property below follows this pattern: call the type's shared Carica when the field is
    ''' Nothing, then return the cached object on later reads.
    ''' </summary>
    Public ReadOnly Property PIN1_ValutazioneProgetto As clPIN1


        Get
            If _PIN1 Is Nothing Then _PIN1 = clPIN1.Carica()
            Return _PIN1
        End Get


    End Property
    Public ReadOnly Property PIN2_SCIA As clPIN2
        Get
            If _PIN2 Is Nothing Then _PIN2 = clPIN2.Carica()
            Return _PIN2
        End Get

    End Property
    Public ReadOnly Property PIN2_1_ASSEVERAZIONE As clPIN2_1
        Get
            If _PIN2_1 Is Nothing Then _PIN2_1 = clPIN2_1.Carica()
            Return _PIN2_1
        End Get

    End Property

    Public ReadOnly Property PIN2_2_CERT_REI As clPIN2_2
        Get
            If _PIN2_2 Is Nothing Then _PIN2_2 = clPIN2_2.Carica()
            Return _PIN2_2
        End Get

    End Property

    Public ReadOnly Property PIN2_3_DICH_PROD As clPIN2_3
        Get
            If _PIN2_3 Is Nothing Then _PIN2_3 = clPIN2_3.Carica()
            Return _PIN2_3
        End Get

    End Property

    Public ReadOnly Property PIN2_4_DICH_IMP As clPIN2_4
        Get
            If _PIN2_4 Is Nothing Then _PIN2_4 = clPIN2_4.Carica()
            Return _PIN2_4
        End Get

    End Property

    Public ReadOnly Property PIN2_5_CERT_IMP As clPIN2_5
        Get
            If _PIN2_5 Is Nothing Then _PIN2_5 = clPIN2_5.Carica()
            Return _PIN2_5
        End Get

    End Property

    Public ReadOnly Property PIN3_RINNOVO_PERIODICO As clPIN3
        Get
            If _PIN3 Is Nothing Then _PIN3 = clPIN3.Carica()
            Return _PIN3
        End Get

    End Property
    Public ReadOnly Property PIN3_1_ASSEVERAZIONE_RINNOVO As clPIN3_1
        Get
            If _PIN3_1 Is Nothing Then _PIN3_1 = clPIN3_1.Carica()
            Return _PIN3_1
        End Get

    End Property
    Public ReadOnly Property PIN4_DEROGA As clPIN4
        Get
            If _PIN4 Is Nothing Then _PIN4 = clPIN4.Carica()
            Return _PIN4
        End Get

    End Property

    Public ReadOnly Property PIN5_RichiestaNOF As clPIN5
        Get
            If _PIN5 Is Nothing Then _PIN5 = clPIN5.Carica()
            Return _PIN5
        End Get

    End Property


	Public ReadOnly Property PIN6_RichiestaVerificaCorsoDOpera As clPIN6
		Get
			If _PIN6 Is Nothing Then _PIN6 = clPIN6.Carica()
			Return _PIN6
		End Get

	End Property

	Public ReadOnly Property PIN7_Voltura As clPIN7
		Get
			If _PIN7 Is Nothing Then _PIN7 = clPIN7.Carica()
			Return _PIN7
		End Get

	End Property
End Class


''' <summary>
''' Each property opens its record on first access using clArchivioAntincendio.ConnectionRelazione
''' and reads it from the database, then returns that cached object until clPratica drops this
''' archive.
''' </summary>
Public Class ArchivioPratica
		Private _pratica As TERMOLOG.Archivi.Antincendio.Pratica
		Private _sezioni As TERMOLOG.Archivi.Antincendio.SezioniCollection
		Private _deroghe As TERMOLOG.Archivi.Antincendio.DerogheCollection
		Private _caricoIncendio As TERMOLOG.Archivi.Antincendio.CaricoIncendio


        Friend Sub New()

        End Sub

        Public ReadOnly Property Pratica As TERMOLOG.Archivi.Antincendio.Pratica
            Get
                If _pratica Is Nothing Then
                    _pratica = New TERMOLOG.Archivi.Antincendio.Pratica
                    _pratica.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
                    ' Pratica and CaricoIncendio call ReadFromDB(True), while the two collections
                    ' call ReadFromDB with no argument.
                    _pratica.ReadFromDB(True)
                End If
                Return _pratica
            End Get
        End Property

        Public ReadOnly Property Sezioni As TERMOLOG.Archivi.Antincendio.SezioniCollection
            Get
                If _sezioni Is Nothing Then
                    _sezioni = New TERMOLOG.Archivi.Antincendio.SezioniCollection
                    _sezioni.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
                    _sezioni.ReadFromDB()


                End If
                Return _sezioni
            End Get
        End Property
		Public ReadOnly Property Deroghe As TERMOLOG.Archivi.Antincendio.DerogheCollection
			Get
				If _deroghe Is Nothing Then
					_deroghe = New TERMOLOG.Archivi.Antincendio.DerogheCollection
					_deroghe.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
					_deroghe.ReadFromDB()


				End If
				Return _deroghe
			End Get
		End Property

		Public ReadOnly Property CaricoIncendio As TERMOLOG.Archivi.Antincendio.CaricoIncendio
			Get
				If _caricoIncendio Is Nothing Then
					_caricoIncendio = New TERMOLOG.Archivi.Antincendio.CaricoIncendio
					_caricoIncendio.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
					_caricoIncendio.ReadFromDB(True)


				End If
				Return _caricoIncendio
			End Get
		End Property

	End Class
Public Class clPratica

        Public Enum E_REGOLA_TECNICA
            NC
            DM_25_05_2020
        End Enum

        ''' <summary>
        ''' Shared singletons behind Piano, Archivio and ArchivioPIN; Nuovo and Carica replace or
        ''' clear them.
        ''' </summary>
        Private Shared istanzaPiano As DatiPiano
        Private Shared istanzaArchivio As ArchivioPratica
        Private Shared istanzaArchivioPIN As ArchivioPIN

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Backing field _Avvio stays True until Nuovo or Carica first runs.
        ''' </summary>
        Public Shared ReadOnly Property Avvio As Boolean = True
        ''' <summary>
        ''' True in the demo build, or when the Antincendio enablement check on the cache returns
        ''' False.
        ''' </summary>
        Public Shared ReadOnly Property IsDemo As Boolean
            Get
                If TERMOLOG.Strumenti.Programma.VersioneDEMO Then Return True
                Return Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoAntincendio(True)
            End Get
        End Property
        ''' <summary>
        ''' Returns False when not in demo. In trial mode it shows the activate-trial message and
        ''' returns True; otherwise it returns the negation of the module check, which is passed
        ''' True as well.
        ''' </summary>
        Public Shared Function CheckDemo() As Boolean
            If Not IsDemo Then Return False
            If TERMOLOG.Strumenti.Programma.IsProva Then
                LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Info_AttivaProva()
                Return True
            End If
            Return Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(TERMOLOG.Strumenti.Abilitazione.E_MODULI_DALNOTIX.Antincendio, True)
        End Function
        Public Shared ReadOnly Property Piano As DatiPiano
            Get
                If istanzaPiano Is Nothing Then
                    istanzaPiano = New DatiPiano
                End If
                Return istanzaPiano
            End Get
        End Property


        Public Shared ReadOnly Property Archivio As ArchivioPratica
            Get
                If istanzaArchivio Is Nothing Then
                    istanzaArchivio = New ArchivioPratica
                End If
                Return istanzaArchivio
            End Get
        End Property

        Public Shared ReadOnly Property ArchivioPIN As ArchivioPIN
            Get
                If istanzaArchivioPIN Is Nothing Then
                    istanzaArchivioPIN = New ArchivioPIN
                End If
                Return istanzaArchivioPIN
            End Get
        End Property

        ''' <summary>
        ''' Fixed temp path: Salva serializes Piano here and Carica deserializes from here, whatever
        ''' file name Carica is given.
        ''' </summary>
        Public Shared ReadOnly Property NomeFileIstanzaPiano As String
            Get
                Return IO.Path.Combine(ClGlobal.folderTemp, "Pratica.xml")
            End Get
        End Property

        Public Shared ReadOnly Property NomeFileAttività As String
            Get
                Return IO.Path.Combine(ClGlobal.folderTemp, "TipoAttivita.png")
            End Get
        End Property


        ''' <summary>
        ''' Set only by Carica; until then, and after Nuovo, it keeps its last value, NC (0) at
        ''' startup.
        ''' </summary>
        Public Shared ReadOnly Property RegolaTecnica As E_REGOLA_TECNICA

        Public Shared ReadOnly Property NomeFileRegolaTecnica As String
            Get
                Return IO.Path.Combine(ClGlobal.folderTemp, "RegolaTecnica.txt")
            End Get
        End Property


        Public Shared Sub Salva()

            ' SalvatoUnaVolta is XmlIgnore, so this flag lives only in memory and is not written
            ' to the XML.
            Piano.SalvatoUnaVolta = True
            RensaTra.Serializzatore.Serializzatore.Serialize(Piano, NomeFileIstanzaPiano)
            IO_PushFile()
            ' The enum goes through an implicit String conversion, which gives its numeric value,
            ' so the file holds "1" for DM_25_05_2020.
            IO.File.WriteAllText(NomeFileRegolaTecnica, E_REGOLA_TECNICA.DM_25_05_2020)

        End Sub

        Public Shared Sub Carica(nomefile As String)
            _Avvio = False

            ' Reads from NomeFileIstanzaPiano; the nomefile argument is used only to set
            ' Piano.NomeFile below.
            istanzaPiano = RensaTra.Serializzatore.Serializzatore.DeSerialize(GetType(DatiPiano), NomeFileIstanzaPiano)

            ' Clearing the archives before IO_PushFile makes the thumbnail step below read Pratica
            ' afresh from the database.
            istanzaArchivio = Nothing
            istanzaArchivioPIN = Nothing

            Piano.NomeFile = nomefile
            Piano.SalvatoUnaVolta = True
            ' False makes the recent-file entry take its details from the file itself rather than
            ' from Piano.
            IO_PushFile(False)
            _RegolaTecnica = GetRegolaTecnica()
        End Sub

        Private Shared Sub IO_PushFile(Optional aggiorna As Boolean = True)
            ' Any failing step is skipped and execution continues, so a missing address or a
            ' thumbnail error never stops Salva or Carica.
            On Error Resume Next

            Dim f As New TERMOLOG.Strumenti.Archivi.FileRecenti

        f.FilePath = Piano.NomeFile
        If aggiorna Then
            f.DataModifica = Now
            f.Indirizzo = TERMOLOG.Strumenti.Archivi.FileRecenti.GetIndirizzoFormattato(Piano.Comune, Piano.Provincia, Piano.Indirizzo, Piano.NCivico)
            f.Tipo = TERMOLOG.Strumenti.Archivi.FileRecenti.TIPO_FILE.Antincendio
        Else
            ' Through RecuperaInfoDaFile the entry fills itself from FilePath; DataModifica,
            ' Indirizzo and Tipo are left unset here.
            f.RecuperaInfoDaFile()
        End If

            TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti.Pushfile(f, "")
            IO_AggiornaThumb()
        End Sub

        Private Shared Sub IO_AggiornaThumb()
            On Error Resume Next
            Dim fThumb As String
            ' NomePiano keeps the extension: for NomeFile "…\Pratica_001.antx" the thumbnail is
            ' "Pratica_001.antx.jpg".
            fThumb = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Thumb(), Piano.NomePiano & ".jpg")
            ' Reading Archivio.Pratica here loads the pratica from the database if it is not
            ' cached yet; the image goes to the temp PNG first and is then shrunk into the
            ' thumbnail.
            LOGICAL_Strumenti.Utility.Immagini.Immagini.SalvaImmagine(ctrSelezioneAttivita.ImmagineAttività(Archivio.Pratica.Attivita, False), NomeFileAttività)
            TERMOLOG.Strumenti.Immagini.CreaThumbNail(NomeFileAttività, TERMOLOG.Strumenti.Programma.DimensioneThumb(), fThumb, 0)
            fThumb = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Thumb(), Piano.NomePiano & ".txt")
            Dim txt As String
            ' Two lines: the pratica description, then comune, address and civic number, e.g.
            ' "Roma - Via X 3".
            txt = Archivio.Pratica.Descrizione & vbNewLine & Piano.Comune & " - " & Piano.Indirizzo & " " & Piano.NCivico

            System.IO.File.WriteAllText(fThumb, txt)
        End Sub

        ''' <summary>
        ''' Returns Nothing, which for this enum is NC (0), when the file is absent.
        ''' </summary>
        Private Shared Function GetRegolaTecnica() As E_REGOLA_TECNICA
            Dim f As String
            f = NomeFileRegolaTecnica
            If IO.File.Exists(f) Then
                ' The text is converted numerically, so "1" becomes DM_25_05_2020; text that is
                ' not a number makes CType throw.
                Return CType(IO.File.ReadAllText(f), E_REGOLA_TECNICA)
            End If
            Return Nothing
        End Function

        Public Shared Sub Nuovo()
            _Avvio = False

            ' Tipo already defaults to antincendio in DatiPiano; it is set again here.
            istanzaPiano = New DatiPiano
            istanzaPiano.Tipo = TERMOLOG.Strumenti.Moduli.Modulo.antincendio
            istanzaArchivio = Nothing
            istanzaArchivioPIN = Nothing
            ' The new project gets the first free name in the projects folder, but no file is
            ' written until Salva.
            Piano.NomeFile = IO_nuovoNome()
        End Sub


        ''' <summary>
        ''' Tries Pratica_001.antx upward for index 1 through 10000; "000" pads only to three
        ''' digits, so index 1000 gives Pratica_1000.antx.
        ''' </summary>
        Private Shared Function IO_nuovoNome() As String
            On Error Resume Next
            Dim res As String
            Dim estensione As String = ".antx"
            Dim index As Integer = 1
            Dim nomeFile As String
            Do
                nomeFile = $"Pratica_{Format(index, "000")}{estensione}"
                res = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti(), nomeFile)
                If Not IO.File.Exists(res) Then Return res
                index += 1
            Loop Until index > 10000
            ' Reached only when all 10000 candidate names already exist.
            Return IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti(), "NoTitolo" & estensione)
        End Function

    End Class
''' <summary>
''' Read-only NomePiano is not written by XmlSerializer, and NomeFile and SalvatoUnaVolta are
''' excluded, so only the project data fields travel in Pratica.xml.
''' </summary>
<Serializable(), XmlRoot("DatiPiano")>
    Public Class DatiPiano


        Public Property Tipo As TERMOLOG.Strumenti.Moduli.Modulo = TERMOLOG.Strumenti.Moduli.Modulo.antincendio
        ''' <summary>
        ''' Not persisted; Carica and Nuovo set it after creating or loading the instance.
        ''' </summary>
        <XmlIgnore>
        Public Property NomeFile As String = String.Empty
        ''' <summary>
        ''' Empty when NomeFile is empty or Nothing; otherwise the file name with its extension.
        ''' </summary>
        ReadOnly Property NomePiano As String
            Get
                If String.IsNullOrEmpty(NomeFile) Then Return String.Empty
                Return IO.Path.GetFileName(NomeFile)
            End Get
        End Property
        <XmlIgnore>
        Public Property SalvatoUnaVolta As Boolean = False
        Public Property Descrizione As String
        Public Property IDComune As Integer?
        Public Property Comune As String
        Public Property CAP As String
        Public Property Provincia As String
        Public Property Indirizzo As String
        Public Property NCivico As String

        Public Property IDCommittente As Integer?
        Public Property IDProgettista As Integer?
    End Class
