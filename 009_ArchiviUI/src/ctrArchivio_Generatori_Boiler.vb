''' <summary>
''' Edits one electric-boiler generator record through a producer sub-control and a power field. The
''' constructor fills the sub-control's lists and defaults. A caller sets id and then calls New_Load
''' to show a stored record. Registra writes the record back and keeps the returned id. Because each
''' method runs under On Error Resume Next, a statement that fails is skipped and the method goes
''' on.
''' </summary>
Public Class ctrArchivio_Generatori_Boiler
    ''' <summary>
    ''' Zero or less means a new record. It must be set before New_Load, and Registra replaces it
    ''' with the stored record's id.
    ''' </summary>
    Public id As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()
    End Sub
    ''' <summary>
    ''' Limits the producer sub-control to electric fuels and to the gas/electric convector modes,
    ''' with single-stage as the default mode.
    ''' </summary>
    Private Sub initform()
        On Error Resume Next
        CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliEnergiaElettrica
        CtrArchivio_Generatori_Produttore1.Funzionamenti = helperArchivi.FunzionamentoTermoconvettoreGasElettrico
        CtrArchivio_Generatori_Produttore1.ServizioScelto = 1
        CtrArchivio_Generatori_Produttore1.InstallazioneScelta = 0
        CtrArchivio_Generatori_Produttore1.FluidoScelto = 1
        CtrArchivio_Generatori_Produttore1.FunzionamentoScelto = TERMOLOG.Archivi.Elementi.Generatore.E_FUNZIONAMENTO.MONOSTADIO

        CtrArchivio_Generatori_Produttore1.Descrizione = "Boiler elettrico"
        ' This is the power shown for a new record. New_Load overwrites it when id is positive.
        txtPotenza.Value = 2.5
        CtrArchivio_Generatori_Produttore1.New_Load()
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        ' With no positive id the defaults from initform stay in place, and only the focus moves.
        If id > 0 Then
            Dim mTerm As New TERMOLOG.Archivi.Elementi.Generatore
            mTerm.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
            CtrArchivio_Generatori_Produttore1.Marca = mTerm.Marca
            CtrArchivio_Generatori_Produttore1.Modello = mTerm.Modello
            CtrArchivio_Generatori_Produttore1.Descrizione = mTerm.Descrizione
            CtrArchivio_Generatori_Produttore1.Funzionamento = CInt(mTerm.Funzionamento)
            CtrArchivio_Generatori_Produttore1.Preferito = mTerm.Preferito
            txtPotenza.Value = mTerm.PotenzaTarga
        End If
        CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim uGenerat As New TERMOLOG.Archivi.Elementi.Generatore
        If id > 0 Then
            uGenerat.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
            ' A read that fails leaves the id unset (a stored field that does not convert only leaves Err set).
            If uGenerat.Id <> id Then Return False
        End If

        ' The system, fuel, fluid, use and installation are fixed for every boiler, whatever the
        ' sub-control shows.
        uGenerat.SistemaGenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BOILER
        uGenerat.Marca = CtrArchivio_Generatori_Produttore1.Marca
        uGenerat.Nome = CtrArchivio_Generatori_Produttore1.Modello
        uGenerat.Combustibile = TERMOLOG.Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.NONDEFINITO
        uGenerat.Fluido = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
        uGenerat.Utilizzo = TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO
        uGenerat.Installazione = TERMOLOG.Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.ESTERNO
        uGenerat.Descrizione = CtrArchivio_Generatori_Produttore1.Descrizione
        uGenerat.Funzionamento = CtrArchivio_Generatori_Produttore1.Funzionamento
        uGenerat.Preferito = CtrArchivio_Generatori_Produttore1.Preferito

        uGenerat.PotenzaTarga = txtPotenza.Value
        ' The nameplate power is also stored as the first full-load power.
        uGenerat.Dati100.Potenza1 = txtPotenza.Value
        uGenerat.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
        uGenerat.Programma = TERMOLOG.Strumenti.Programma.NomeProgramma("")
        uGenerat.Bloccato = False
        uGenerat.Note = ""
        uGenerat.Protetto = False
        uGenerat.Visibile = True
        ' WriteOnDB logs its own failures and returns 0 for them.
        If uGenerat.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, id, False, False) = 0 Then Return False
        ' Keeping the id makes a later Registra update this record instead of adding another.
        id = uGenerat.Id
        Return True
    End Function

    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPotenza.KeyPress
        ' Both '.' (46) and ',' (44) are turned into the program's decimal separator, so either
        ' key types a valid decimal.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec()) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub
End Class
