Public Class frmNovitaAutoupdate
    Inherits RensaTra.LogicalForm

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        InitForm()

    End Sub


#Region "Gestione Evento ShowForm"

    ''' <summary>
    ''' Evento scatenato al momento dell'apperture della Form.
    ''' </summary>
    Private Sub frmNovitaAutoupdate_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' Loading waits for Shown rather than the constructor, so the control is filled only once
        ' the dialog is on screen.
        New_Load()

    End Sub

#End Region

#Region "KeyDown"

    ''' <summary>
    ''' Gestisce la chiusura della maschera con il tasto ESC.
    ''' </summary>
    Private Sub frmNovitaAutoupdate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This works while a child control has focus because the designer sets KeyPreview to True.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region
    Private Sub InitForm()

    End Sub

    Sub New_Load()


        CtrNovitaAutoupdate1.New_Load()

    End Sub

End Class
