' Limits the control's two project-date pickers to a fixed range and makes three check boxes a
' pick-at-most-one group: checking one clears the other two, while unchecking leaves them alone.
Imports LOGICAL_ControlliBase
Imports BRALEREX_ArchiviUI
Imports LOGICAL_Archivio
Imports TXTextControl
Imports DevComponents.DotNetBar
Imports BRALEREX_strumenti
Imports BRALEREX_ArchiviBase

Public Class ctrPIN2_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Both pickers accept 1 January 1990 through 1 January 2099 (1999 + 100).
        Data_progetto.MinValue = New Date(1990, 1, 1)
        Data_progetto.MaxValue = New Date((1999 + 100), 1, 1)

        Data_progetto2.MinValue = New Date(1990, 1, 1)
        Data_progetto2.MaxValue = New Date((1999 + 100), 1, 1)

    End Sub

    ''' <summary>
    ''' One handler serves all three boxes; Select Case True runs the branch whose sender matches.
    ''' </summary>
    Private Sub Progetti_approvati_CheckedChanged(sender As Object, e As EventArgs) Handles Progetti_approvati.CheckedChanged, relazionetecnica.CheckedChanged, documentazioneTecnica.CheckedChanged

        Select Case True

            Case sender Is Progetti_approvati

                ' Clearing the other boxes re-raises this handler for them, but they are then
                ' unchecked, so nothing cascades.
                If Progetti_approvati.Checked = True Then documentazioneTecnica.Checked = False : relazionetecnica.Checked = False

            Case sender Is relazionetecnica

                If relazionetecnica.Checked = True Then documentazioneTecnica.Checked = False : Progetti_approvati.Checked = False

            Case sender Is documentazioneTecnica

                If documentazioneTecnica.Checked = True Then relazionetecnica.Checked = False : Progetti_approvati.Checked = False

        End Select

    End Sub

End Class
