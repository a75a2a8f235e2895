''' <summary>
''' The offer of the Abbonamento agli aggiornamenti (see frmOffertaServizio).
''' </summary>
Public Class frmOffertaAbbonamento
    Inherits frmOffertaServizio

    Public Sub New(ByVal chiamante As String)
        MyBase.New("Abbonamento agli aggiornamenti", "Con l'abbonamento ricevi tutti gli aggiornamenti del programma e l'assistenza.", "ABBONAMENTO", chiamante)
    End Sub

    Public Shared Sub Offerta()
        Using f As New frmOffertaAbbonamento("")
            f.ShowDialog()
        End Using
    End Sub

End Class
