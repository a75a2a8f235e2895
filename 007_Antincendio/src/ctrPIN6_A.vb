''' <summary>
''' Extends the base control setup by limiting both dataProg date fields to dates from 1990 through
''' 2099.
''' </summary>
Public Class ctrPIN6_A

    '''<summary>
    '''Inizializza il controllo.
    '''</summary>
    Protected Overrides Sub Init_Controllo()
        ' Base setup runs first, so the date limits below are applied after it.
        MyBase.Init_Controllo()
        dataProg1.MinValue = New DateTime(1990, 1, 1)
        dataProg1.MaxValue = New DateTime(2099, 1, 1)
        dataProg2.MinValue = New DateTime(1990, 1, 1)
        dataProg2.MaxValue = New DateTime(2099, 1, 1)
    End Sub

End Class
