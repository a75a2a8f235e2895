' Edits one value on the shared ClGlobal.prog object through a numeric textbox; New_Load fills it,
' Registra writes it back, and a change listener tracks unsaved edits in between.
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi
Namespace BonusFiscali
Public Class ctrSupOsservatorioAdE


    Public Sub New()
        InitializeComponent()
        InitForm()

    End Sub

    Private dataListener As RensaTra.Controlli.DataChangeListener

    ReadOnly Property Modificato As Boolean
        Get
            ' Reports no change if the listener was never created.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    Private Sub InitForm()
        On Error Resume Next

        HelperTextBox.InitNumericTextbox(txtSup, 3.4028234663852886E+38, 2, 0R)

        dataListener = New RensaTra.Controlli.DataChangeListener
        dataListener.RegistraControllo(Me)

    End Sub

    Sub New_Load()

        On Error Resume Next
        ' Suspending first keeps the programmatic load from counting as a user edit.
        dataListener.SospendiListener()

        txtSup.Value = ClGlobal.prog.SupOsservatorioAdE
        dataListener.AttivaListener()

    End Sub


    Sub Registra()
        On Error Resume Next
        ClGlobal.prog.SupOsservatorioAdE = CSng(txtSup.Value)
        dataListener.ResetListener()


    End Sub

End Class
End Namespace
