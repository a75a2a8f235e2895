' User control whose initialization runs the base setup, then caps four text fields at 1000
' characters each.
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Controlli.DatiRecordSet
Imports SWS = RensaTra.SQL_WriterService

Public Class ctrPIN4_B

    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Protected Overrides Sub Init_Controllo()
        'chiamate alle classi ereditate

        MyBase.Init_Controllo()

        Deroga_Descrizione.MaxLength = 1000
        Deroga_Caratteristiche.MaxLength = 1000
        Deroga_Valutazione.MaxLength = 1000
        Deroga_Misure.MaxLength = 1000

    End Sub

End Class
