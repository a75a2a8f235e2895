' Whenever the control is initialised, its four date fields are limited to 1 January 1990 through
' 1 January 2099.
Partial Class ctrPIN31_A

    Protected Overrides Sub Init_Controllo()
        ' The base setup runs first, so these bounds are applied after it and replace any limits
        ' it set on the same fields.
        MyBase.Init_Controllo()
        Data_PresSCIA.MinValue = New DateTime(1990, 1, 1)
        Data_PresSCIA.MaxValue = New DateTime(2099, 1, 1)
        Data2_PresSCIA.MinValue = New DateTime(1990, 1, 1)
        Data2_PresSCIA.MaxValue = New DateTime(2099, 1, 1)
        Data_Sopralluogo.MinValue = New DateTime(1990, 1, 1)
        Data_Sopralluogo.MaxValue = New DateTime(2099, 1, 1)
        Data_asseverazione_31.MinValue = New DateTime(1990, 1, 1)
        Data_asseverazione_31.MaxValue = New DateTime(2099, 1, 1)
    End Sub
End Class
