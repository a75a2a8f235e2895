' Shows hourly results from a calculation engine object, which the caller assigns before the form
' loads, in a table control that is added at run time. Load builds the table and passes it the
' engine. Shown then opens the sonda view or the general results. Two flags record which view has
' already been prepared, so each is prepared at most once.
Imports EN_ISO_DIS_52016.EN_ISO_DIS_52016

Public Class frmMotoreOrario_Risultati

    Private WithEvents ctrMotH_RisultatiOrari1 As ctrMotoreOrario_TabellaRisOrari

    Public idSonda As Integer
    Public MotoreOrario As clEN_ISO_DIS_52016

    Private pFattoRisultatiGenerali As Boolean
    Private pFattoRisultatiSonda As Boolean


    Private Sub frmMotoreOrario_Risultati_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        On Error Resume Next


        btnRisultatiGenerali.Image = My.Resources.Resources.tabella_24
        btnRisultatiSonda.Image = My.Resources.Resources.sonda_24


        ' The toggle buttons appear only when idSonda is positive; otherwise only the general
        ' results are reachable.
        PanelButtons.Visible = idSonda > 0

        ctrMotH_RisultatiOrari1 = New ctrMotoreOrario_TabellaRisOrari
        ctrMotH_RisultatiOrari1.Dock = DockStyle.Fill
        PanelMain.Controls.Add(ctrMotH_RisultatiOrari1)

        ' MotoreOrario must already be set here, because the table receives it at this point.
        ctrMotH_RisultatiOrari1.MotoreOrario = MotoreOrario


    End Sub


    Private Sub frmMotoreOrario_Risultati_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        If idSonda > 0 Then
            ' PerformClick goes through btnCalcolo_Click, which hides the table and sets the sonda
            ' flag.
            btnRisultatiSonda.PerformClick()
        Else
            MostraRisultatiGenerali()
        End If

        PanelMain.Visible = True

    End Sub

    Private Sub MostraRisultatiGenerali()

        On Error Resume Next

        ' The flag is set before the calculation, so later clicks on the general button never
        ' repeat it.
        pFattoRisultatiGenerali = True

        ctrMotH_RisultatiOrari1.MostraCalcolo()

    End Sub

    Private Sub MostraRisultatiSonda()

        On Error Resume Next

        ' Only the flag is set; this view displays nothing of its own.
        pFattoRisultatiSonda = True

    End Sub

    Private Sub btnCalcolo_Click(sender As Object, e As EventArgs) Handles btnRisultatiSonda.Click, btnRisultatiGenerali.Click

        On Error Resume Next
        UseWaitCursor = True
        Select Case True

            Case sender Is btnRisultatiGenerali
                btnRisultatiGenerali.Checked = True
                btnRisultatiSonda.Checked = False

                ctrMotH_RisultatiOrari1.Visible = True

                If Not pFattoRisultatiGenerali Then MostraRisultatiGenerali()

            Case sender Is btnRisultatiSonda
                btnRisultatiGenerali.Checked = False
                btnRisultatiSonda.Checked = True

                ctrMotH_RisultatiOrari1.Visible = False

                If Not pFattoRisultatiSonda Then MostraRisultatiSonda()

        End Select
        UseWaitCursor = False

    End Sub

End Class
