' Test form that docks a ctrCompilaComputo built with fixed values and loads it once the form is
' shown.
Namespace TERMOLOG.Computi
Public Class frmTestComputi


    Dim ctrCompilaComputo1 As ctrCompilaComputo

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        initControlli()
    End Sub

    Private Sub initControlli()
        ' The arguments are hard-coded test values, so no command line is needed.
        ctrCompilaComputo1 = New ctrCompilaComputo("STAT", "TEST", "", "", "", "", False)
        ctrCompilaComputo1.Dock = DockStyle.Fill
        Me.Controls.Add(ctrCompilaComputo1)
    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub


    Private Sub frmTestComputi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Loading waits for Shown, after the control is docked.
        ctrCompilaComputo1.New_Load()
    End Sub
End Class
End Namespace
