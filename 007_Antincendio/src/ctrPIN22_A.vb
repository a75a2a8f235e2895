''' <summary>
''' Limits the Data_CERT_REI date control to a fixed range once base initialization completes.
''' </summary>
Public Class ctrPIN22_A
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        With Me
            .Data_CERT_REI.MinValue = New Date(1990, 1, 1)
            .Data_CERT_REI.MaxValue = New Date(2099, 1, 1)
        End With

    End Sub
End Class
