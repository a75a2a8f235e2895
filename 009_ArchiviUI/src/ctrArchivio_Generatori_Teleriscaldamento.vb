' Edits one district-heating generator record in the archive through an embedded producer control
' and three factor fields. The constructor fixes the producer control's fluid, usage, installation
' and fuel selections and locks the fuel list. New_Load then fills the fields from the record
' whose id is set, or applies a default kem. Registra copies the fields back onto that record and
' writes it. The caller must set id before calling New_Load or Registra, and Registra replaces id
' with the saved record's id. All three methods run under On Error Resume Next, so a failing step
' is skipped and the next one runs.
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Public Class ctrArchivio_Generatori_Teleriscaldamento
    ''' <summary>
    ''' Record key shared by New_Load and Registra; zero or less means a new record, so New_Load
    ''' shows defaults and Registra fills a fresh Generatore.
    ''' </summary>
    Public id As Integer
    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()
    End Sub
    Private Sub initform()
        ' Errors are skipped, so if a combo holds fewer items than an index set here, the
        ' remaining settings still apply.
        On Error Resume Next
        CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliTeleriscaldamento
        CtrArchivio_Generatori_Produttore1.FluidoScelto = 1
        CtrArchivio_Generatori_Produttore1.Descrizione = "Teleriscaldamento"
        CtrArchivio_Generatori_Produttore1.cmbUtilizzo.SelectedIndex = 2
        CtrArchivio_Generatori_Produttore1.cmbCombustibile.SelectedIndex = 0
        CtrArchivio_Generatori_Produttore1.cmbCombustibile.Enabled = False
        CtrArchivio_Generatori_Produttore1.cmbInstallazione.SelectedIndex = 1
        txtKem.Value = 0.36
        CtrArchivio_Generatori_Produttore1.New_Load()

    End Sub

    Public Sub New_Load()
        On Error Resume Next
        If id > 0 Then
            Dim mpc As New Archivi.Elementi.Generatore
            mpc.RetrieveFromId(Programma.Nome_db, id)
            CtrArchivio_Generatori_Produttore1.Marca = mpc.Marca
            CtrArchivio_Generatori_Produttore1.Modello = mpc.Modello
            CtrArchivio_Generatori_Produttore1.Descrizione = mpc.Descrizione
            CtrArchivio_Generatori_Produttore1.Funzionamento = mpc.Funzionamento
            CtrArchivio_Generatori_Produttore1.Servizi = mpc.Utilizzo
            CtrArchivio_Generatori_Produttore1.Installazione = mpc.Installazione
            CtrArchivio_Generatori_Produttore1.Combustibile = Archivi.Elementi.Generatore.Testo_Combustibile(mpc.Combustibile)
            CtrArchivio_Generatori_Produttore1.Preferito = mpc.Preferito
            txtKem.Value = mpc.kem
            txtfpren.Text = mpc.fpren
            txtfpnren.Text = mpc.fpnren
        Else
            ' With no record to load, kem defaults to 0.36 when the program's Lombardia flag is
            ' set, otherwise to 0.3.
            txtKem.Value = IIf(ClGlobal.prog.IsLombardia, 0.36, 0.3)
        End If
        CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub


    Public Function Registra() As Boolean
        ' A factor field that holds no number saves 0; a failing database write returns False.
        On Error Resume Next
        Dim mpc As New Archivi.Elementi.Generatore
        ' An existing record is loaded first so that fields not assigned below keep their stored
        ' values.
        If (id > 0) Then
            mpc.RetrieveFromId(Programma.Nome_db, id)
        End If
        mpc.SistemaGenerazione = 2
        mpc.Marca = CtrArchivio_Generatori_Produttore1.Marca
        mpc.Nome = CtrArchivio_Generatori_Produttore1.Modello
        mpc.Combustibile = Archivi.Elementi.Generatore.FromTestoToCombustibile(CtrArchivio_Generatori_Produttore1.Combustibile)
        mpc.Fluido = 1
        mpc.Utilizzo = CtrArchivio_Generatori_Produttore1.Servizi
        mpc.Installazione = CtrArchivio_Generatori_Produttore1.Installazione
        mpc.Descrizione = CtrArchivio_Generatori_Produttore1.Descrizione
        mpc.Funzionamento = CtrArchivio_Generatori_Produttore1.Funzionamento
        mpc.Preferito = CtrArchivio_Generatori_Produttore1.Preferito
        mpc.PotenzaTarga = txtKem.Value
        mpc.kem = txtKem.Value
        ' A kem of zero or less, including an empty field, aborts before anything is written.
        If (mpc.kem <= 0) Then Return False
        mpc.fpren = txtfpren.Value
        mpc.fpnren = txtfpnren.Value

        mpc.Autore = Abilitazione.CodiceClienteStrong
        mpc.Programma = Programma.NomeProgramma("")
        mpc.Bloccato = False
        mpc.Note = ""
        mpc.Protetto = False
        mpc.Visibile = True

        ' WriteOnDB logs its own failures and returns 0 for them.
        If mpc.WriteOnDB(Programma.Nome_db, id, False, False) = 0 Then Return False

        ' Keeps the stored id so that later calls load and save this same record.
        id = mpc.Id
        Return True
    End Function

    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtKem.KeyPress, txtfpren.KeyPress, txtfpnren.KeyPress
        ' Character codes 46 and 44 are '.' and ','; either one becomes the program's decimal
        ' separator, so typing '.' when the separator is ',' enters ','.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(Programma.Sep_Dec)) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
End Class
