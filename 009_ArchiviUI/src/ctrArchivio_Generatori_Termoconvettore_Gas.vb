' Edits one gas convector generator record through a producer sub-control and a power field. The
' constructor sets the gas fuel and operation lists, with Metano as fuel and 5 as power. New_Load
' then copies the stored record into the fields when id is positive. Registra maps the fuel name
' back to METANO or GPL, takes operation from the sub-control and fixes fluid, use and
' installation to air, heating and indoor. It then writes the record and keeps the returned id,
' which the caller must set before New_Load.
Imports TERMOLOG.Archivi.Elementi.Generatore

Public Class ctrArchivio_Generatori_Termoconvettore_Gas

    ''' <summary>
    ''' Zero or less marks a new record; a positive value is the stored record to load and update,
    ''' and Registra replaces it after a write.
    ''' </summary>
    Public id As Integer

    Public Sub New()
        InitializeComponent()
        initform()
    End Sub
    Private Sub initform()
        On Error Resume Next
        CtrArchivio_Generatori_Produttore1.Combustibili = helperArchivi.CombustibilitermoconvettoreGas()
        CtrArchivio_Generatori_Produttore1.Funzionamenti = helperArchivi.FunzionamentoTermoconvettoreGasElettrico()
        CtrArchivio_Generatori_Produttore1.ServizioScelto = 0
        CtrArchivio_Generatori_Produttore1.InstallazioneScelta = 0
        CtrArchivio_Generatori_Produttore1.FluidoScelto = 0
        ' Metano is the same fuel name that New_Load shows for any record whose stored fuel is not
        ' GPL.
        CtrArchivio_Generatori_Produttore1.Combustibile = "Metano"
        CtrArchivio_Generatori_Produttore1.Funzionamento = 0
        CtrArchivio_Generatori_Produttore1.Descrizione = "Radiatore a Gas a parete per Riscaldamento"
        txtPotenza.Value = 5
        CtrArchivio_Generatori_Produttore1.New_Load()
    End Sub
    
    Public Sub New_Load()
        On Error Resume Next
        If id > 0 Then
            Dim objgeneratore As New TERMOLOG.Archivi.Elementi.Generatore
            objgeneratore.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)

            CtrArchivio_Generatori_Produttore1.Marca = objgeneratore.Marca
            ' Only a stored GPL shows GPL; every other fuel shows Metano, so saving it again turns
            ' that record's fuel into METANO.
            CtrArchivio_Generatori_Produttore1.Combustibile = If(objgeneratore.Combustibile = E_COMBUSTIBILE_GEN.GPL, E_COMBUSTIBILE_GEN.GPL.ToString(), "Metano")
            CtrArchivio_Generatori_Produttore1.Modello = objgeneratore.Modello
            CtrArchivio_Generatori_Produttore1.Descrizione = objgeneratore.Descrizione
            ' Unlike the electric control, operation comes from the stored record instead of a
            ' fixed single stage.
            CtrArchivio_Generatori_Produttore1.Funzionamento = objgeneratore.Funzionamento
            CtrArchivio_Generatori_Produttore1.Preferito = objgeneratore.Preferito
            txtPotenza.Value = objgeneratore.PotenzaTarga
        End If
        CtrArchivio_Generatori_Produttore1.setFocus()
    End Sub
    Public Function Registra() As Boolean
        On Error Resume Next

        Dim objgeneratore As New TERMOLOG.Archivi.Elementi.Generatore
        If id > 0 Then objgeneratore.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
        objgeneratore.SistemaGenerazione = E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS

        objgeneratore.Marca = CtrArchivio_Generatori_Produttore1.Marca
        objgeneratore.Nome = CtrArchivio_Generatori_Produttore1.Modello
        ' Only the GPL name saves GPL; Metano and any other value save METANO.
        Select Case UCase(CStr(CtrArchivio_Generatori_Produttore1.Combustibile))
            Case UCase(E_COMBUSTIBILE_GEN.METANO.ToString()) : objgeneratore.Combustibile = E_COMBUSTIBILE_GEN.METANO : Exit Select
            Case UCase(E_COMBUSTIBILE_GEN.GPL.ToString()) : objgeneratore.Combustibile = E_COMBUSTIBILE_GEN.GPL : Exit Select
            Case Else : objgeneratore.Combustibile = E_COMBUSTIBILE_GEN.METANO : Exit Select
        End Select
        objgeneratore.Fluido = E_FLUIDO.ARIA
        objgeneratore.Utilizzo = E_UTILIZZO.RISCALDAMENTO
        objgeneratore.Installazione = E_INSTALLAZIONE_GEN.INTERNO
        objgeneratore.Descrizione = CtrArchivio_Generatori_Produttore1.Descrizione
        objgeneratore.Funzionamento = CtrArchivio_Generatori_Produttore1.Funzionamento
        objgeneratore.Preferito = CtrArchivio_Generatori_Produttore1.Preferito

        objgeneratore.PotenzaTarga = txtPotenza.Value
        'Introduzione parziali 2022 - sovrascive potenze parziali in
        'Alcuni caldaie potrebero avere già dei valori di potenze parziali ma non ci interessano se genratore Gasnon condensanate
        objgeneratore.Dati100.Potenza1 = txtPotenza.Value

        objgeneratore.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
        objgeneratore.Programma = TERMOLOG.Strumenti.Programma.NomeProgramma("")
        objgeneratore.Bloccato = False
        objgeneratore.Note = ""
        objgeneratore.Protetto = False
        objgeneratore.Visibile = True

        ' WriteOnDB logs its own failures and returns 0 for them.
        If objgeneratore.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, id, False, False) = 0 Then Return False
        ' Reached only when WriteOnDB returned non-zero, so a failed write keeps the old id.
        id = objgeneratore.Id
        Return True
    End Function

    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPotenza.KeyPress
        ' Period (46) or comma (44) is replaced by Sep_Dec, so either key enters the configured
        ' decimal separator, and other keys pass through.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(TERMOLOG.Strumenti.Programma.Sep_Dec)
        End If
    End Sub
End Class
