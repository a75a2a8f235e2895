Imports TERMOLOG.Strumenti

''' <summary>
''' Numeric input box that blocks invalid keystrokes as they are typed.
''' </summary>
Public Class ctrnumero

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub txtboxvalore_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtboxvalore.KeyPress


        On Error Resume Next
        ' Setting Handled to True drops the typed key; the separator is trimmed to one character.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))

    End Sub

End Class
