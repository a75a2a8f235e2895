' Toggles the check and committente panels, sets the header label text, and reveals PanelPEC while
' enlarging the control to fit it.
Imports RensaTra
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase

Public Class ctrPIN_Edificio
    Sub nascondiCheck()
        panelCheck.Visible = False
    End Sub
    Sub mostraCheck()
        panelCheck.Visible = True
    End Sub
    Sub nascondiCommittente()
        panelCommittente.Visible = False
    End Sub
    Sub mostraCommittente()
        panelCommittente.Visible = True
    End Sub
    Sub settaIntestazione(testo As String)
        labelIntestazione.Text = testo
    End Sub

    Sub mostraPEC()
        PanelPEC.Visible = True
        ' Height is set to a fixed 365, not increased, so calling this repeatedly gives the same
        ' size.
        MyBase.Height = 365
    End Sub
End Class
