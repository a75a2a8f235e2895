''' <summary>
''' The offer of the Corsi con crediti formativi (see frmOffertaServizio).
''' </summary>
Public Class frmOffertaCFP
    Inherits frmOffertaServizio

    Public Sub New(ByVal chiamante As String)
        MyBase.New("Corsi con crediti formativi", "Corsi di aggiornamento che danno crediti formativi professionali (CFP).", "CFP", chiamante)
    End Sub

    Public Shared Sub Offerta(ByVal chiamante As String)
        Using f As New frmOffertaCFP(chiamante)
            f.ShowDialog()
        End Using
    End Sub

End Class
