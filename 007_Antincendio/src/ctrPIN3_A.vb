' Extends the base control setup so that each of the four presentation date fields accepts only
' dates from 1 January 1990 through 1 January 2099.
Imports LOGICAL_ControlliBase.Controlli

Public Class ctrPIN3_A

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Data_presentazione.MinValue = New Date(1990, 1, 1)
        ' The upper bound is 1 January 2099 itself, not the last day of 2098.
        Data_presentazione.MaxValue = New Date(2099, 1, 1)

        Data2_presentazione.MinValue = New Date(1990, 1, 1)
        Data2_presentazione.MaxValue = New Date(2099, 1, 1)

        Data3_presentazione.MinValue = New Date(1990, 1, 1)
        Data3_presentazione.MaxValue = New Date(2099, 1, 1)

        Data4_presentazione.MinValue = New Date(1990, 1, 1)
        Data4_presentazione.MaxValue = New Date(2099, 1, 1)
    End Sub

End Class
