' A dialog around the reconstruction-contribution control that loads the control's data in
' OnShown, once the form is visible. OK calls Registra before closing with DialogResult.OK, and
' Cancel closes without calling it.
Imports RensaTra

Namespace BonusFiscali
Public Class frmContributoRicostruzione
    Inherits LogicalForm
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub


    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        CtrContributoRicostruzione1.New_Load()
    End Sub

    
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        CtrContributoRicostruzione1.Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub



End Class
End Namespace
