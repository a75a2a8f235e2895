''' <summary>
''' Edits one generator record of system SCALDAACQUAGAS. The constructor presets the embedded
''' producer control with fossil fuels, the Acs service, external installation, water and
''' single-stage operation. New_Load then fills the fields from the stored record when id is
''' positive. Registra builds a Generatore from the controls, writes it, and keeps id in step with
''' the saved record. Choosing a cmbTipo entry refills cmbVersione, so the type has to be set before
''' the version.
''' </summary>
Public Class ctrArchivio_Generatori_ScaldaAcquaGasGasolio
    Public id As Integer
#Disable Warning BC42105 ' Impossibile restituire il valore perché la routine Function non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42105 ' Impossibile restituire il valore perché la routine Function non restituisce un valore in tutti i percorsi del codice

    Public Sub New()
        InitializeComponent()
        Initform()
    End Sub

    Private Sub initform()
        ' With On Error Resume Next, a failing assignment is skipped and the remaining presets
        ' still run.
        On Error Resume Next

        CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliFossili()
        CtrArchivio_Generatori_Produttore1.ServizioScelto = TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Acs
        CtrArchivio_Generatori_Produttore1.InstallazioneScelta = TERMOLOG.Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.ESTERNO
        CtrArchivio_Generatori_Produttore1.FluidoScelto = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
        CtrArchivio_Generatori_Produttore1.FunzionamentoScelto = TERMOLOG.Archivi.Elementi.Generatore.E_FUNZIONAMENTO.MONOSTADIO
        CtrArchivio_Generatori_Produttore1.Descrizione = "Scaldaacqua gas-gasolio"
        Me.txtPotenza.Value = 0.0R

        ' Runs after all presets are assigned, so the producer control loads with these values
        ' already in place.
        CtrArchivio_Generatori_Produttore1.New_Load()


    End Sub
    Public Sub New_Load()
        On Error Resume Next
        ' An id of zero or less means a new record, so only the constructor defaults remain.
        If Me.id > 0 Then
            Dim temp As New TERMOLOG.Archivi.Elementi.Generatore
            temp.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
            Me.CtrArchivio_Generatori_Produttore1.Marca = temp.Marca
            Me.CtrArchivio_Generatori_Produttore1.Modello = temp.Modello
            Me.CtrArchivio_Generatori_Produttore1.Descrizione = temp.Descrizione
            Me.CtrArchivio_Generatori_Produttore1.Funzionamento = temp.Funzionamento
            Me.CtrArchivio_Generatori_Produttore1.Combustibile = TERMOLOG.Archivi.Elementi.Generatore.Testo_Combustibile(temp.Combustibile)
            Me.CtrArchivio_Generatori_Produttore1.Servizi = temp.Utilizzo
            Me.CtrArchivio_Generatori_Produttore1.Installazione = temp.Installazione
            Me.CtrArchivio_Generatori_Produttore1.Preferito = temp.Preferito
            Me.txtPotenza.Value = temp.PotenzaTarga
            ' Must come before the next line, because changing cmbTipo refills cmbVersione and
            ' resets it to index 0.
            cmbTipo.SelectedIndex = temp.TipoApparecchio
            cmbVersione.SelectedIndex = temp.TipoBollitore

        End If
        Me.CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim temp As New TERMOLOG.Archivi.Elementi.Generatore
        ' Loading the existing record first lets fields this form never sets keep their stored
        ' values.
        If (Me.id > 0) Then
            temp.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
        End If


        ' System and fluid are fixed for this form, whatever the user chose.
        temp.SistemaGenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
        temp.Marca = Me.CtrArchivio_Generatori_Produttore1.Marca
        temp.Nome = Me.CtrArchivio_Generatori_Produttore1.Modello


        temp.Combustibile = TERMOLOG.Archivi.Elementi.Generatore.FromTestoToCombustibile(Me.CtrArchivio_Generatori_Produttore1.Combustibile)

        temp.Fluido = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
        temp.Utilizzo = CtrArchivio_Generatori_Produttore1.Servizi
        temp.Installazione = CtrArchivio_Generatori_Produttore1.Installazione
        temp.Descrizione = CtrArchivio_Generatori_Produttore1.Descrizione
        temp.Funzionamento = CtrArchivio_Generatori_Produttore1.Funzionamento
        temp.Preferito = CtrArchivio_Generatori_Produttore1.Preferito


        temp.PotenzaTarga = Me.txtPotenza.Value
        ' The same nameplate power also goes into Potenza1 of Dati100.
        temp.Dati100.Potenza1 = Me.txtPotenza.Value

        temp.TipoApparecchio = cmbTipo.SelectedIndex
        ' List indexes are stored, not text, so a version index only makes sense together with the
        ' type that produced that list.
        temp.TipoBollitore = cmbVersione.SelectedIndex

        temp.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
        temp.Programma = TERMOLOG.Strumenti.Programma.NomeProgramma("")
        temp.Bloccato = False
        temp.Note = ""
        temp.Protetto = False
        temp.Visibile = True

        ' WriteOnDB logs its own failures and returns 0 for them.
        If temp.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, Me.id, False, False) = 0 Then Return False
        ' Adopting the written id means a later call reloads and updates this record.
        Me.id = temp.Id
        Return True
    End Function

    Private Sub txtPotenza_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenza.KeyPress
        ' Codes 46 and 44 are the period and comma keys. If Sep_Dec is a comma, a typed period
        ' becomes a comma.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        ' BeginUpdate and EndUpdate suppress redrawing while the list is rebuilt.
        cmbVersione.BeginUpdate()
        Me.cmbVersione.Items.Clear()

        Select Case cmbTipo.SelectedIndex
            ' Types 0 and 1 offer three versions. Every other type offers two, so a stored version
            ' of 2 fits only the first two types.
            Case 0 To 1
                Me.cmbVersione.Items.Add("Tipo B con pilota permanente")
                Me.cmbVersione.Items.Add("Tipo B senza pilota")
                Me.cmbVersione.Items.Add("Tipo C senza pilota")

            Case Else

                Me.cmbVersione.Items.Add("A camera aperta")

                Me.cmbVersione.Items.Add("A condensazione")

        End Select
        cmbVersione.EndUpdate()
        ' Picks the first version. When this runs from New_Load, the stored version set right
        ' afterwards replaces it.
        cmbVersione.SelectedIndex = 0
    End Sub
End Class
