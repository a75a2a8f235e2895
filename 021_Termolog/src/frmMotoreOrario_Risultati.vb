''' <summary>
''' Shows the hourly calculation results held in MotoreOrario in one of two views: a general results
''' table, or the numeric probe view for idSonda. Callers set both public fields before showing the
''' form. Load creates the table control, and the probe control is created only the first time its
''' view is requested. A flag per view makes each view's fill method run once, after which switching
''' buttons only toggles visibility. Shown opens the probe view when idSonda is positive, otherwise
''' the table.
''' </summary>
Public Class frmMotoreOrario_Risultati
    Private WithEvents ctrMotH_RisultatiOrari1 As ctrMotoreOrario_TabellaRisOrari
    Private WithEvents ctrMotoreOrario_SondaNumerica1 As ctrMotoreOrario_SondaNumerica
    Public idSonda As Integer
    Public MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    Private pFattoRisultatiGenerali As Boolean
    Private pFattoRisultatiSonda As Boolean

    Private Sub frmMotoreOrario_Risultati_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.btnRisultatiGenerali.Image = My.Resources.tabella_24
        Me.btnRisultatiSonda.Image = My.Resources.sonda_24
        ' The switch buttons appear only when a probe is selected; with idSonda 0 the table is the
        ' only view.
        Me.PanelButtons.Visible = idSonda > 0
        Me.ctrMotH_RisultatiOrari1 = New ctrMotoreOrario_TabellaRisOrari()
        Me.ctrMotH_RisultatiOrari1.Dock = DockStyle.Fill
        Me.PanelMain.Controls.Add(Me.ctrMotH_RisultatiOrari1)
        Me.ctrMotH_RisultatiOrari1.MotoreOrario = Me.MotoreOrario
    End Sub

    Private Sub frmMotoreOrario_Risultati_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If Me.idSonda > 0 Then
            ' PerformClick goes through btnCalcolo_Click, so the checked states and the lazy
            ' creation of the probe control apply as for a user click.
            Me.btnRisultatiSonda.PerformClick()
        Else
            Me.MostraRisultatiGenerali()
        End If
        ' The panel becomes visible only after the first view's content has been requested.
        Me.PanelMain.Visible = True
    End Sub

    Private Sub MostraRisultatiGenerali()
        On Error Resume Next
        ' The flag is set before the call, so a failure skipped by On Error Resume Next is not
        ' retried on later button clicks.
        Me.pFattoRisultatiGenerali = True
        Me.ctrMotH_RisultatiOrari1.MostraCalcolo()
    End Sub

    Private Sub MostraRisultatiSonda()
        On Error Resume Next
        Me.pFattoRisultatiSonda = True
        Me.ctrMotoreOrario_SondaNumerica1.MostraSonda(Me.idSonda)
    End Sub


    Private Sub btnCalcolo_Click(sender As Object, e As EventArgs) Handles btnRisultatiSonda.Click, btnRisultatiGenerali.Click
        On Error Resume Next
        ' The wait cursor covers a possibly long fill, and On Error Resume Next lets the final
        ' reset still run if a step fails.
        Me.UseWaitCursor = True
        ' Select Case True runs the first branch whose condition is true, which here identifies
        ' the clicked button.
        Select Case True
            Case sender Is Me.btnRisultatiGenerali
                Me.btnRisultatiGenerali.Checked = True
                Me.btnRisultatiSonda.Checked = False
                Me.ctrMotH_RisultatiOrari1.Visible = True
                If Me.ctrMotoreOrario_SondaNumerica1 IsNot Nothing Then
                    Me.ctrMotoreOrario_SondaNumerica1.Visible = False
                End If
                If Not Me.pFattoRisultatiGenerali Then
                    Me.MostraRisultatiGenerali()
                End If

            Case sender Is Me.btnRisultatiSonda
                Me.btnRisultatiGenerali.Checked = False
                Me.btnRisultatiSonda.Checked = True
                Me.ctrMotH_RisultatiOrari1.Visible = False
                If Me.ctrMotoreOrario_SondaNumerica1 Is Nothing Then
                    ' Created on first use and then reused; MotoreOrario is assigned before
                    ' MostraSonda needs it.
                    Me.ctrMotoreOrario_SondaNumerica1 = New ctrMotoreOrario_SondaNumerica()
                    Me.ctrMotoreOrario_SondaNumerica1.Dock = DockStyle.Fill
                    Me.PanelMain.Controls.Add(Me.ctrMotoreOrario_SondaNumerica1)
                    Me.ctrMotoreOrario_SondaNumerica1.MotoreOrario = Me.MotoreOrario
                End If
                If Not Me.pFattoRisultatiSonda Then
                    Me.MostraRisultatiSonda()
                End If
                ' The probe control is shown after it has been filled, whereas the table branch
                ' shows its control before filling.
                Me.ctrMotoreOrario_SondaNumerica1.Visible = True
        End Select
        Me.UseWaitCursor = False
    End Sub

End Class
