' Edits one biomass fireplace-stove generator record through an embedded producer control plus
' power, efficiency and type fields. The constructor fills in defaults. New_Load replaces them
' with the stored record when id is positive. Registra copies the fields onto a Generatore, sets
' air fluid, heating use and indoor installation, writes it and keeps the resulting id. Set id
' before calling New_Load or Registra.
Imports TERMOLOG
Imports TERMOLOG.Archivi.Elementi
Imports Logical.Controlli.libreria


Public Class ctrArchivio_Generatori_CaminoStufa
    ''' <summary>
    ''' Record key shared by New_Load and Registra; zero or less means a new record, and Registra
    ''' replaces it with the written record's id.
    ''' </summary>
    Public id As Integer

    Public Sub New()
        InitializeComponent()
        initform()
    End Sub

    Private Sub initform()
        ' A failing assignment here is skipped, leaving that field as designed, and the following
        ' defaults still run.
        On Error Resume Next

        cmbTipoBiomassa2.Visible = True
        ' The lists are assigned before any selection, so the index 0 choices below pick from
        ' these lists.
        Me.CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliBiomassaCamino()
        Me.CtrArchivio_Generatori_Produttore1.Funzionamenti = helperArchivi.FunzionamentoTermoconvettoreGasElettrico()
        Me.CtrArchivio_Generatori_Produttore1.ServizioScelto = 0
        Me.CtrArchivio_Generatori_Produttore1.InstallazioneScelta = 0
        Me.CtrArchivio_Generatori_Produttore1.FluidoScelto = 0
        Me.CtrArchivio_Generatori_Produttore1.FunzionamentoScelto = 0

        Me.CtrArchivio_Generatori_Produttore1.Descrizione = "Camino-stufa"
        Me.CtrArchivio_Generatori_Produttore1.cmbCombustibile.SelectedIndex = 0
        Me.cmbTipoBiomassa2.SelectedIndex = 4
        Me.txtPotenza.Value = 2.5
        Me.txtRendimento.Value = 90

        ' Called last, once every default above is in place.
        Me.CtrArchivio_Generatori_Produttore1.New_Load()
    End Sub
    Sub New_Load()
        On Error Resume Next

        ' With no positive id the defaults from initform stay on screen.
        If Me.id > 0 Then
            Dim mygeneratore As New Generatore
            mygeneratore.RetrieveFromId(Strumenti.Programma.Nome_db, Me.id)
            Me.CtrArchivio_Generatori_Produttore1.Marca = mygeneratore.Marca
            Me.CtrArchivio_Generatori_Produttore1.Modello = mygeneratore.Modello
            Me.CtrArchivio_Generatori_Produttore1.Descrizione = mygeneratore.Descrizione
            Me.CtrArchivio_Generatori_Produttore1.Funzionamento = mygeneratore.Funzionamento
            ' The stored fuel enum is turned into text because the child control holds fuel as
            ' text; Registra converts it back.
            Me.CtrArchivio_Generatori_Produttore1.Combustibile = Generatore.Testo_Combustibile(mygeneratore.Combustibile)
            Me.CtrArchivio_Generatori_Produttore1.Preferito = mygeneratore.Preferito

            Me.txtPotenza.Value = mygeneratore.PotenzaTarga
            ' Tipologia is used directly as the combo index, so the combo's item order must match
            ' the stored values; Registra saves SelectedIndex the same way.
            Me.cmbTipoBiomassa2.SelectedIndex = mygeneratore.Tipologia

            Me.txtRendimento.Value = mygeneratore.Dati100.Eta_1
        End If

        Me.CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub
    ''' <summary>
    ''' Returns False if the fuel text conversion or the database write fails. Under On Error Resume
    ''' Next any other failing step is skipped and the following ones still run.
    ''' </summary>
    Function Registra() As Boolean
        On Error Resume Next

        Dim myGeneratore As New Generatore

        ' Loading the existing record first keeps any fields this form never assigns at their
        ' stored values.
        If Me.id > 0 Then myGeneratore.RetrieveFromId(Strumenti.Programma.Nome_db, Me.id)

        myGeneratore.SistemaGenerazione = Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
        myGeneratore.Tipologia = Me.cmbTipoBiomassa2.SelectedIndex

        myGeneratore.Marca = Me.CtrArchivio_Generatori_Produttore1.Marca
        myGeneratore.Nome = Me.CtrArchivio_Generatori_Produttore1.Modello

        ' Clearing here makes the check below see only a failure of the fuel conversion.
        Err.Clear()
        If String.IsNullOrEmpty(Me.CtrArchivio_Generatori_Produttore1.Combustibile) Then
            myGeneratore.Combustibile = Generatore.E_COMBUSTIBILE_GEN.BIOMASSE_LEGNA
        Else
            myGeneratore.Combustibile = Generatore.FromTestoToCombustibile(Me.CtrArchivio_Generatori_Produttore1.Combustibile)
        End If
        If Err.Number <> 0 Then Return False

        myGeneratore.Fluido = Generatore.E_FLUIDO.ARIA
        myGeneratore.Utilizzo = Generatore.E_UTILIZZO.RISCALDAMENTO
        myGeneratore.Installazione = Generatore.E_INSTALLAZIONE_GEN.INTERNO

        myGeneratore.Descrizione = Me.CtrArchivio_Generatori_Produttore1.Descrizione
        myGeneratore.Funzionamento = CtrArchivio_Generatori_Produttore1.Funzionamento

        myGeneratore.Preferito = Me.CtrArchivio_Generatori_Produttore1.Preferito

        ' The same power goes to both the plate value and Dati100.Potenza1, while efficiency goes
        ' to Dati100.Eta_1, which New_Load reads back.
        myGeneratore.PotenzaTarga = Me.txtPotenza.Value
        myGeneratore.Dati100.Potenza1 = Me.txtPotenza.Value
        myGeneratore.Dati100.Eta_1 = Me.txtRendimento.Value

        myGeneratore.Autore = Strumenti.Abilitazione.CodiceClienteStrong
        myGeneratore.Programma = Strumenti.Programma.NomeProgramma("")
        myGeneratore.Bloccato = False
        myGeneratore.Note = ""
        myGeneratore.Protetto = False
        myGeneratore.Visibile = True


        ' WriteOnDB logs its own failures and returns 0 for them.
        If myGeneratore.WriteOnDB(Strumenti.Programma.Nome_db, Me.id, False, False) = 0 Then Return False
        ' Storing the id makes a later Registra or New_Load use the written record.
        Me.id = myGeneratore.Id

        Return True
    End Function


    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPotenza.KeyPress

        'forzo virgola al punto
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Either decimal key (ASCII 46 '.' or 44 ',') becomes the program's separator; with
            ' "," as separator, typing "2.5" enters "2,5".
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
        End If

    End Sub
End Class
