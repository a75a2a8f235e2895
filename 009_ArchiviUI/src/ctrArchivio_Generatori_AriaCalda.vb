' Provides the editor for a hot-air generator record, built around an embedded producer control
' plus power and type fields. The constructor applies defaults and loads the producer control.
' New_Load then fills the fields from the stored Generatore when id is positive. Registra copies
' the fields back into a Generatore, writes it and keeps the resulting key in id. Set id before
' calling New_Load, because both New_Load and Registra use it to choose between editing a stored
' record and creating a new one.
Imports [Shared] = TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Imports TERMOLOG.Archivi


Public Class ctrArchivio_Generatori_AriaCalda

    ''' <summary>
    ''' Key of the edited record: a positive value means an existing record, and zero or less means
    ''' a new one. Registra overwrites it with the key returned by the write.
    ''' </summary>
    Public id As Integer

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initform()

    End Sub

    Private Sub initform()
        ' With On Error Resume Next, a failing assignment is skipped and the remaining defaults
        ' are still applied.
        On Error Resume Next

        Me.CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliFossili
        Me.CtrArchivio_Generatori_Produttore1.ServizioScelto = 0
        Me.CtrArchivio_Generatori_Produttore1.InstallazioneScelta = 0
        Me.CtrArchivio_Generatori_Produttore1.FluidoScelto = 0
        Me.CtrArchivio_Generatori_Produttore1.Combustibile = "Metano"
        Me.CtrArchivio_Generatori_Produttore1.Descrizione = "Generatore ad aria calda"
        Me.CtrArchivio_Generatori_Produttore1.Funzionamenti = helperArchivi.FunzionamentoCaldaia
        ' Index 2 is the option that Registra maps to CONDENSAZIONE.
        Me.cmbTipo.SelectedIndex = 2
        Me.txtPotenza.Value = 0

        ' Runs only after every default is in place, so the producer control loads with these
        ' values.
        Me.CtrArchivio_Generatori_Produttore1.New_Load()

    End Sub

    Public Sub New_Load()
        On Error Resume Next

        Dim ogg As Generatore

        If id > 0 Then

            ogg = New Generatore
            ogg.RetrieveFromId([Shared].Programma.Nome_db, id)

            Me.CtrArchivio_Generatori_Produttore1.Marca = ogg.Marca
            Me.CtrArchivio_Generatori_Produttore1.Modello = ogg.Modello
            Me.CtrArchivio_Generatori_Produttore1.Combustibile = Generatore.Testo_Combustibile(ogg.Combustibile)
            Me.CtrArchivio_Generatori_Produttore1.Descrizione = ogg.Descrizione
            Me.CtrArchivio_Generatori_Produttore1.Funzionamento = CInt(ogg.Funzionamento)
            Me.CtrArchivio_Generatori_Produttore1.Preferito = ogg.Preferito

            ' Dati100 holds the full power and Dati30 the minimum power; Registra writes them the
            ' same way.
            Me.txtPotenza.Value = ogg.Dati100.Potenza1

            Me.txtPMin.Value = ogg.Dati30.Potenza1

            ' TipoApparecchio holds the combo index that Registra saved, so the selection
            ' round-trips.
            Me.cmbTipo.SelectedIndex = CInt(ogg.TipoApparecchio)
            Me.txtPMin.Enabled = (ogg.Funzionamento > 0)

        Else
            ' For a new record this keeps the minimum power field disabled through the
            ' FunzionamentoCambiato handler.
            Me.CtrArchivio_Generatori_Produttore1.Funzionamento = 0
        End If

        Me.CtrArchivio_Generatori_Produttore1.setFocus()

    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next

        Dim ogg As Generatore

        ogg = New Generatore

        ' Loading the stored record first means that properties not assigned below keep their
        ' saved values.
        If id > 0 Then
            ogg.RetrieveFromId([Shared].Programma.Nome_db, id)
        End If

        ogg.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.ARIACALDA

        ogg.Marca = Me.CtrArchivio_Generatori_Produttore1.Marca
        ogg.Nome = Me.CtrArchivio_Generatori_Produttore1.Modello
        ogg.Combustibile = Generatore.FromTestoToCombustibile(Me.CtrArchivio_Generatori_Produttore1.Combustibile)

        ogg.Fluido = Generatore.E_FLUIDO.ACQUA
        ogg.Utilizzo = Me.CtrArchivio_Generatori_Produttore1.Servizi
        ogg.Installazione = Me.CtrArchivio_Generatori_Produttore1.Installazione
        ogg.Descrizione = Me.CtrArchivio_Generatori_Produttore1.Descrizione
        ogg.Preferito = Me.CtrArchivio_Generatori_Produttore1.Preferito

        ogg.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA
        ogg.Classificazione = Generatore.E_CLASSIFICAZIONE_GEN.STELLA_1
        ogg.TipoVentilatore = Generatore.E_TIPOVENTILATORE.VENTILATORE_GASOLIO

        ogg.IsolamentoInvolucro = Generatore.E_ISOLAMENTOINVOLUCRO.GENERATORE_BEN_ISOLATO_MANTENUTO
        ogg.Funzionamento = Me.CtrArchivio_Generatori_Produttore1.Funzionamento

        ' Indexes 0 and 1 give the same result; only index 2 selects CONDENSAZIONE, and any other
        ' index leaves Tipologia and Tipo as loaded.
        Select Case Me.cmbTipo.SelectedIndex
            Case 0 ' Generatore di aria calda a gas o gasolio funzionamento on-off
                ogg.Tipologia = Generatore.E_TIPOLOGIA_GEN.TIPOB
                ogg.Tipo = Generatore.E_TIPO_STD_COND.STANDARD

            Case 1 ' Generatore di aria calda a gas o gasolio funzionamento bistadio o modulante
                ogg.Tipologia = Generatore.E_TIPOLOGIA_GEN.TIPOB
                ogg.Tipo = Generatore.E_TIPO_STD_COND.STANDARD

            Case 2 ' Generatore di aria calda a gas a condensazione regolazione modulante aria gas
                ogg.Tipologia = Generatore.E_TIPOLOGIA_GEN.TIPOB
                ogg.Tipo = Generatore.E_TIPO_STD_COND.CONDENSAZIONE

        End Select

        ogg.PotenzaTarga = Me.txtPotenza.Value

        ogg.Dati100.Potenza1 = Me.txtPotenza.Value
        ' When Funzionamento is 0 the minimum power is stored as 0 whatever the field shows; for
        ' example, Funzionamento 0 with txtPMin at 5 saves 0.
        ogg.Dati30.Potenza1 = IIf(Me.CtrArchivio_Generatori_Produttore1.Funzionamento = 0, 0, Me.txtPMin.Value)

        ogg.TipoApparecchio = Me.cmbTipo.SelectedIndex

        ogg.Autore = [Shared].Abilitazione.CodiceClienteStrong()
        ogg.Programma = [Shared].Programma.NomeProgramma("")
        ogg.Bloccato = False
        ogg.Note = ""
        ogg.Protetto = False
        ogg.Visibile = True

        ' WriteOnDB logs its own failures and returns 0 for them.
        If ogg.WriteOnDB([Shared].Programma.Nome_db, id, False, False) = 0 Then Return False

        ' Adopting the written record's key means a second Registra updates the same record
        ' instead of adding another.
        Me.id = ogg.Id

        Return True

    End Function

    Private Sub txtPotenza_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPMin.KeyPress, txtPotenza.KeyPress

        'Gestione tastiera
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then ' "." o ","
            ' Both "." and "," are turned into the program's decimal separator. For example, if
            ' Sep_Dec returns ",", typing "." enters ",".
            If Not e.KeyChar.ToString.Equals([Shared].Programma.Sep_Dec()) Then e.KeyChar = CChar([Shared].Programma.Sep_Dec())
        End If

    End Sub

    Private Sub CtrArchivio_Generatori_Produttore1_FunzionamentoCambiato(sender As System.Object, e As System.EventArgs) Handles CtrArchivio_Generatori_Produttore1.FunzionamentoCambiato
        On Error Resume Next

        ' This test uses <> 0, whereas New_Load uses > 0, so a negative Funzionamento enables the
        ' field here but not on load.
        Me.txtPMin.Enabled = (Me.CtrArchivio_Generatori_Produttore1.Funzionamento <> 0)

    End Sub

    Private Sub txtPMin_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPMin.EnabledChanged

        ' The labels follow the field's enabled state, and the max title drops "max" when there is
        ' no minimum to contrast with.
        Me.lblTitoloPmin.Enabled = Me.txtPMin.Enabled
        Me.lblUMPmin.Enabled = Me.txtPMin.Enabled

        If Me.txtPMin.Enabled Then
            Me.lblTitoloPmax.Text = "Potenza max"
        Else
            Me.lblTitoloPmax.Text = "Potenza"
        End If

    End Sub

End Class
