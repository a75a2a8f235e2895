' Limits three date inputs to a fixed range during initialisation and keeps three check boxes
' mutually exclusive, so at most one is checked while all may be left clear.
Partial Public Class ctrPIN21_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' After base initialisation, each date input accepts only 1 January 1990 through 1 January
        ' 2099.
        Me.Data_progetto.MinValue = New Date(1990, 1, 1)
        Me.Data_progetto.MaxValue = New Date(2099, 1, 1)
        Me.Data_progetto2.MinValue = New Date(1990, 1, 1)
        Me.Data_progetto2.MaxValue = New Date(2099, 1, 1)
        Me.Data_Asseverazione.MinValue = New Date(1990, 1, 1)
        Me.Data_Asseverazione.MaxValue = New Date(2099, 1, 1)

    End Sub

    Private Sub Progetti_approvati_CheckedChanged(sender As Object, e As EventArgs) Handles relazionetecnica.CheckedChanged, documentazioneTecnica.CheckedChanged, Progetti_approvati.CheckedChanged
        Select Case True
            Case sender Is Progetti_approvati
                ' Only a check clears the others; unchecking changes nothing. Clearing a box
                ' re-enters this handler with that box as sender, where its If fails, so no loop
                ' occurs.
                If Progetti_approvati.Checked Then
                    documentazioneTecnica.Checked = False
                    relazionetecnica.Checked = False
                End If
            Case sender Is relazionetecnica
                If relazionetecnica.Checked Then
                    documentazioneTecnica.Checked = False
                    Progetti_approvati.Checked = False
                End If
            Case sender Is documentazioneTecnica
                If documentazioneTecnica.Checked Then
                    relazionetecnica.Checked = False
                    Progetti_approvati.Checked = False
                End If
        End Select
    End Sub

End Class
