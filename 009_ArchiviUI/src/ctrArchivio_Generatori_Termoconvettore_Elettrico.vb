' Edits one electric convector generator record through a producer sub-control and a power field.
' The constructor fills the sub-control's lists and defaults. New_Load then copies the stored
' record into the fields when id is positive. Registra builds the record and fixes fuel, fluid,
' use, installation and operation to electric, air, heating, indoor and single stage. It then
' writes the record and keeps the new id. A caller sets id before New_Load, and Registra replaces
' it after a successful write.
Imports TERMOLOG.Archivi.Elementi.Generatore

Public Class ctrArchivio_Generatori_Termoconvettore_Elettrico

    ''' <summary>
    ''' Record key: zero or less means a new record, and a positive value selects the stored record
    ''' for New_Load and Registra.
    ''' </summary>
    Public id As Integer

    Public Sub New()
        InitializeComponent()
        initform()
    End Sub
    Private Sub initform()
        ' With On Error Resume Next a failing assignment is skipped, so the remaining defaults are
        ' still set.
        On Error Resume Next
        CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibiliEnergiaElettrica
        CtrArchivio_Generatori_Produttore1.Funzionamenti = helperArchivi.FunzionamentoTermoconvettoreGasElettrico
        CtrArchivio_Generatori_Produttore1.ServizioScelto = 0
        CtrArchivio_Generatori_Produttore1.InstallazioneScelta = 0
        CtrArchivio_Generatori_Produttore1.FluidoScelto = 0
        CtrArchivio_Generatori_Produttore1.FunzionamentoScelto = 0
        CtrArchivio_Generatori_Produttore1.Descrizione = "Radiatore Elettrico per Riscaldamento"
        txtPotenza.Value = 1.8
        ' Runs after the lists and defaults above are in place, so the sub-control loads with
        ' them.
        CtrArchivio_Generatori_Produttore1.New_Load()
    End Sub

    
    Public Sub New_Load()
        On Error Resume Next
        If id > 0 Then
            Dim objgeneratore As New TERMOLOG.Archivi.Elementi.Generatore
            objgeneratore.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)

            CtrArchivio_Generatori_Produttore1.Marca = objgeneratore.Marca
            CtrArchivio_Generatori_Produttore1.Modello = objgeneratore.Modello
            CtrArchivio_Generatori_Produttore1.Descrizione = objgeneratore.Descrizione
            CtrArchivio_Generatori_Produttore1.Preferito = objgeneratore.Preferito
            txtPotenza.Value = objgeneratore.PotenzaTarga
        End If
        CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim objgeneratore As New TERMOLOG.Archivi.Elementi.Generatore
        ' Loading the stored record first keeps any of its fields that the assignments below do
        ' not touch.
        If id > 0 Then objgeneratore.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
        objgeneratore.SistemaGenerazione = E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO

        objgeneratore.Marca = CtrArchivio_Generatori_Produttore1.Marca
        objgeneratore.Nome = CtrArchivio_Generatori_Produttore1.Modello
        objgeneratore.Combustibile = E_COMBUSTIBILE_GEN.ENERGIA_ELETTRICA
        objgeneratore.Fluido = E_FLUIDO.ARIA
        objgeneratore.Utilizzo = E_UTILIZZO.RISCALDAMENTO
        objgeneratore.Installazione = E_INSTALLAZIONE_GEN.INTERNO
        objgeneratore.Descrizione = CtrArchivio_Generatori_Produttore1.Descrizione
        objgeneratore.Preferito = CtrArchivio_Generatori_Produttore1.Preferito
        objgeneratore.Funzionamento = E_FUNZIONAMENTO.MONOSTADIO

        objgeneratore.PotenzaTarga = txtPotenza.Value
        'Introduzione parziali 2022 - sovrascive potenze parziali in 'Alcuni caldaie potrebero avere già dei
        'valori di potenze parziali ma non ci interessano se generatore elettrico parziale
        objgeneratore.Dati100.Potenza1 = txtPotenza.Value
        objgeneratore.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
        objgeneratore.Programma = TERMOLOG.Strumenti.Programma.NomeProgramma("")
        objgeneratore.Bloccato = False
        objgeneratore.Note = ""
        objgeneratore.Protetto = False
        objgeneratore.Visibile = True

        ' WriteOnDB logs its own failures and returns 0 for them.
        If objgeneratore.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, id, False, False) = 0 Then Return False
        ' Reached only when WriteOnDB returned non-zero, so a failed write leaves id unchanged.
        id = objgeneratore.Id
        Return True
    End Function
    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPotenza.KeyPress
        ' Codes 46 and 44 are period and comma; either key becomes the configured decimal
        ' separator, so both type the same character, and other keys pass through unchanged.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(TERMOLOG.Strumenti.Programma.Sep_Dec)
        End If
    End Sub
End Class
