''' <summary>
''' Wraps the inner CtrFoto_Foto1 control. new_load hands it the foto and calls its New_Load. Its
''' Prima, Dopo and Aggiorna events are raised again here with this control as sender.
''' </summary>
Public Class ctrFoto_Pagina


    Public foto As PDC.Archivio.clDocumentazioneFotograficaFoto


    Public Event Prima(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Dopo(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' foto must be assigned before calling this, because it is copied into the child only at this
    ''' point.
    ''' </summary>
    Public Sub new_load()

        CtrFoto_Foto1.foto = foto
        CtrFoto_Foto1.New_Load()

    End Sub

    ''' <summary>
    ''' Listeners receive fresh empty EventArgs instead of the inner control's originals.
    ''' </summary>
    Private Sub CtrFoto_Foto1_Dopo(sender As Object, e As EventArgs) Handles CtrFoto_Foto1.Dopo
        RaiseEvent Dopo(Me, New System.EventArgs())
    End Sub

    Private Sub CtrFoto_Foto1_Prima(sender As Object, e As EventArgs) Handles CtrFoto_Foto1.Prima
        RaiseEvent Prima(Me, New System.EventArgs())
    End Sub

    Private Sub CtrFoto_Foto1_Aggiorna(sender As Object, e As EventArgs) Handles CtrFoto_Foto1.Aggiorna
        RaiseEvent Aggiorna(Me, New System.EventArgs())
    End Sub

End Class
