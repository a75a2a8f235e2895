''' <summary>
''' User control whose initialisation limits the Data_Voltura date range.
''' </summary>
Public Class ctrPIN7_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

#Region "Init form"

    Protected Overrides Sub Init_Controllo()
        Data_Voltura.MinValue = New Date(1990, 1, 1)
        ' The upper bound is 1 January 2099, not the end of 2099.
        Data_Voltura.MaxValue = New Date(2099, 1, 1)
    End Sub

#End Region

End Class
