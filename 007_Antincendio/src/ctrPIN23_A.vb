''' <summary>
''' Initializes the control by running the base setup, then limiting the Data_DICH_PROD date field
''' to 1990–2099.
''' </summary>
Public Class ctrPIN23_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Data_DICH_PROD.MinValue = New Date(1990, 1, 1)
        ' The upper bound is 1 January 2099, so later days of 2099 fall outside the range.
        Data_DICH_PROD.MaxValue = New Date(2099, 1, 1)

    End Sub
End Class
