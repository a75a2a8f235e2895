' A modal dialog that lets the user request one of three commercial offers. Each offer's two
' buttons, or its label, call OffertaCommerciale with a fixed module number and the caller string
' stored at construction. That method asks the ServiceAU service for a protocol and opens the
' returned text as the url of a frmYouTube window.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.it.logical.www

Public Class frmOffertaTRIAL
    Private chiamante As String
    Public Sub New(_chiamante As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.chiamante = _chiamante
    End Sub
    Public Shared Sub Offerta(_chiamante As String)
        ' Any error while building or showing the dialog is ignored, so the caller always carries
        ' on.
        On Error Resume Next

        Dim ff As New frmOffertaTRIAL(_chiamante)
        ff.ShowDialog()
    End Sub

    Private Sub btnAPE_Click(sender As Object, e As EventArgs) Handles btnApe2.Click, btnAPE.Click
        OffertaCommerciale(212, Me.chiamante)
    End Sub

    Private Sub btnSuperBonus_Click(sender As Object, e As EventArgs) Handles btnSuperBonus.Click, btnSuperBonus2.Click
        OffertaCommerciale(1611, Me.chiamante)
    End Sub

    Private Sub btnDemRic_Click(sender As Object, e As EventArgs) Handles btnDemRic.Click, btnDemRic2.Click
        OffertaCommerciale(1621, Me.chiamante)
    End Sub
    Private Shared Sub OffertaCommerciale(nummodulo As Integer, chiamante As String)
        On Error Resume Next

        Dim oracon As Boolean = True
        Dim strErr As String = ""

        ' Without an internet connection the method returns without any message.
        If ConnessoInternet(oracon, strErr) = True Then


            Dim codcliente As Integer = Abilitazione.CodiceClienteStrong()

            Dim srv As New ServiceAU
            ' A zero code means no customer code is stored locally, so it is looked up from the
            ' encrypted customer email. If that lookup also gives 0, the user is told and no offer
            ' is made.
            If codcliente = 0 Then
                codcliente = srv.GetCodCliFromAnagrafica(Abilitazione.Cloud_Crittografa(Abilitazione.EmailCliente))

                If codcliente = 0 Then
                    MsgBox("Mi dispiace, ma non posso generare un'offerta in questo momento", MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If

            End If

            ' annuale is never changed, so the license type sent is always "PERMANENTE".
            Dim annuale As Boolean = False
            Dim suffissoProva As String = ""
            ' Trial installations send the product name "TERMOLOG TRIAL".
            If IsProva() = True Then
                suffissoProva = " TRIAL"
            End If
            Dim messaggio As String = srv.CreaProtocollo(codcliente, "TERMOLOG" & suffissoProva, IIf(annuale = True, "SOTTOSCRIZIONE", "PERMANENTE"), nummodulo, Abilitazione.NUmeroSerieChiave, chiamante)
            Dim ff As New frmYouTube()
            ff.url = messaggio
            If isLogical() Then
                My.Computer.Clipboard.SetText(messaggio)
            End If
            ff.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' The labels forward to the buttons through PerformClick, so the same offer handlers run.
    ''' </summary>
    Private Sub LabelX6_Click(sender As Object, e As EventArgs) Handles LabelX3.Click
        btnAPE.PerformClick()
    End Sub

    Private Sub LabelX7_Click(sender As Object, e As EventArgs) Handles LabelX2.Click
        btnSuperBonus.PerformClick()
    End Sub

    Private Sub LabelX2_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
        btnDemRic.PerformClick()
    End Sub

    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Me.Close()
    End Sub
End Class
