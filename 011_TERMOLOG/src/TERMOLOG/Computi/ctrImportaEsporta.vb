' Relays clicks on its import and save buttons as argument-free events, so subscribers do the
' actual import and save work.
Namespace TERMOLOG.Computi
Public Class ctrImportaEsporta

    ''' <summary>
    ''' With no handler attached, a click does nothing.
    ''' </summary>
    Public Event importaCliccato()
    Public Event salvaCliccato()

    Private Sub btnImportaCIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportaCIC.Click
        RaiseEvent importaCliccato()
    End Sub

    Private Sub btnSalvaCIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaCIC.Click
        RaiseEvent salvaCliccato()
    End Sub
End Class
End Namespace
