Public Class ctrdata
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtboxvalore.CustomFormat = "dd MMMM yyyy"
        ' CustomFormat only takes effect once Format is Custom.
        txtboxvalore.Format = DateTimePickerFormat.Custom
    End Sub

End Class
