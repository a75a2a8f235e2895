Imports RensaTra

Public Class ctrcheck

    Const HMin As Integer = 20


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub


    ''' <summary>
    ''' Fits the checkbox height to its wrapped caption. The text width excludes the check mark plus
    ''' 15 px. A caption measuring 34 px gives 36, and the height never drops below HMin.
    ''' </summary>
    Private Sub ctrcheck_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        On Error Resume Next

        Dim dimH As Integer = 0

        Using g As Graphics = Me.CreateGraphics
            dimH = HelperUserControl.HelperTextBox.GetStringHeight(Me.chkboxTitolo.Text, Me.chkboxTitolo.Font, Me.chkboxTitolo.Width - (Me.chkboxTitolo.CheckSignSize.Width + 15), g) + 2
        End Using
        If dimH < HMin Then dimH = HMin

        If Me.chkboxTitolo.Height <> dimH Then
            Me.chkboxTitolo.Height = dimH
        End If


    End Sub


End Class
