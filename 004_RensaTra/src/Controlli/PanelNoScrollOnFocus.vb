Namespace Controlli

    ''' <summary>
    ''' Pannello con scorrimento automatico che non scorre fino al controllo che riceve il fuoco:
    ''' la posizione di scorrimento resta quella scelta dall'utente.
    ''' </summary>
    Public Class PanelNoScrollOnFocus
        Inherits System.Windows.Forms.Panel

        Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
            Return Me.DisplayRectangle.Location
        End Function

    End Class

End Namespace
