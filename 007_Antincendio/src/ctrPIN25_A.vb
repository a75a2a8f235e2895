Public Class ctrPIN25_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione in InitializeComponent

    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Replaces the zero minimum set in the designer.
        Data_CERT_IMP.MinValue = New System.DateTime(1990, 1, 1)
        ' The upper bound is 1 January 2099, so later 2099 dates are excluded.
        Data_CERT_IMP.MaxValue = New System.DateTime(2099, 1, 1)
    End Sub
End Class
