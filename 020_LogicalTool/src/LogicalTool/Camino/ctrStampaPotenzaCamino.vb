' Loads the print details kept in clCamino.InfoAggiuntiveStampa into the technician, owner and
' description inputs, and writes them back. The two buttons build a calculation report or a sworn
' statement through clStampaCamino. Each button calls Registra first, because both print routines
' read those same shared InfoAggiuntiveStampa fields. The produced file is then opened only if it
' exists.
Imports LogicalTool.Camino.clCamino

Namespace LogicalTool.Camino
Public Class ctrStampaPotenzaCamino

    Public Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        ' With On Error Resume Next, a failing assignment is skipped and the remaining ones still
        ' run.
        On Error Resume Next

        txtDescrizione.WatermarkText = "Descrizione"

        btnRelazione.Tooltip = "Compila la relazione di calcolo della potenza del camino aperto" & ChrW(&H200B)
        btnAsseverazione.Tooltip = "Compila l'asseverazione di calcolo della potenza del camino" & ChrW(&H200B)

        cmbTecnico.SoggettoSuggerito = TERMOLOG.Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROGETTISTA
        cmbProprietario.SoggettoSuggerito = TERMOLOG.Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROPRIETARIO
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        With clCamino.InfoAggiuntiveStampa

            cmbTecnico.ID = .IDTecnico
            cmbProprietario.ID = .IDProprietario
            txtDescrizione.Text = .Descrizione

        End With
    End Sub

    Public Function Controlla() As Boolean
        ' Always accepts, because no input is checked.
        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next
        With clCamino.InfoAggiuntiveStampa
            .IDTecnico = cmbTecnico.ID
            .IDProprietario = cmbProprietario.ID

            .Descrizione = txtDescrizione.Text
        End With
    End Sub

    Private Sub btnRelazione_Click(sender As Object, e As System.EventArgs) Handles btnRelazione.Click
        Registra()
        Dim nomefile As String = clStampaCamino.stampaRelazione

        ' The print routines return an empty string on failure, which fails File.Exists, so
        ' nothing is opened.
        If IO.File.Exists(nomefile) Then
            Process.Start(nomefile)
        End If

    End Sub

    Private Sub btnAsseverazione_Click(sender As Object, e As System.EventArgs) Handles btnAsseverazione.Click
        Registra()

        Dim nomefile As String = clStampaCamino.stampaAsseverazione

        If IO.File.Exists(nomefile) Then
            Process.Start(nomefile)
        End If
    End Sub
End Class
End Namespace
