' Control whose initialization override only runs the inherited setup, adding nothing.
Imports BRALEREX.ArchiviUI
Public Class ctrPIN1_A
#Region "Inizializzazione"
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
    End Sub
#End Region

End Class
