' Drives the solar thermal form's lifecycle: loading sets the form up, checks the key and closes
' the splash screen, while closing either offers the report for an energy diagnosis or saves the
' project and cleans up. The close path depends on shared state held elsewhere in the class:
' pAvviatoDaEsterno, pChiamatoDaDiagnosi, pProgettoAperto, pModificato, pIstanzaSolare and
' folderTemp. FormClosing runs before FormClosed, which then drops the solar instance, disposes
' the results control and unhooks the recent-files handler. Key presses anywhere on the form mark
' the project as modified.
Imports LBase = RensaTra.Base
Imports LXls = RensaTra.Xlsx
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports System.ComponentModel
Imports System.Math


Imports LXls_250 = Syncfusion.XlsIO
Imports LXls_150 = Syncfusion.ExcelConverter

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Elab
Imports TERMOLOG.Strumenti.Strutture
Imports TERMOLOG.Archivi.Solare
Imports System.Net.NetworkInformation


Imports TERMOLOG.Strumenti.Chart
Imports Syncfusion.Windows.Forms.Grid
Imports WW.Cad.Drawing
Imports System.Deployment.Application
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic


Imports LXDB = TERMOLOG.Archivi.Database

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem

    Private Property pLatitudine As Single
    Private Property pLongitudine As Single

#Region "PROPRIETA"

#Region " Proprieta' x Moduli di calcolo corrispondenti alla norma UNI 11328-11300"

    Private Property pStoCaricando As Boolean
    Public Property Sole As clSole




    Private Property pPannello_Eta0 As Double
    Private Property pPannello_a1 As Double
    Private Property pPannello_a2 As Double
    Private Property pPannello_IAM As Double
    Private Property pPannello_EtaLoop As Double
    Private Property pPannello_ULoop As Double
    Private Property pPannello_Ust As Double



    Private Property coeff_Um As Double
    Private Property testo_Um As String


#End Region

    ''' <summary>
    ''' Backed by pChiamatoDaDiagnosi, which FormClosing reads to decide whether to offer saving the
    ''' report for the energy diagnosis.
    ''' </summary>
    Public Property ChiamatoDaDiagnosi() As Boolean
        Get
            Return pChiamatoDaDiagnosi
        End Get
        Set(ByVal value As Boolean)
            pChiamatoDaDiagnosi = value
        End Set
    End Property

#End Region



    ''' <summary>
    ''' The results control is disposed only when it exists. Removing the handler stops
    ''' ctrUltimiFiles from calling CtrHome1_ApriFile on this closed form.
    ''' </summary>
    Private Sub frmWizard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        pIstanzaSolare = Nothing
        If Not Me.CtrRisultati Is Nothing Then
            Me.CtrRisultati.Dispose()

        End If
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub


    Private Sub frmWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' With On Error Resume Next, a failing step is skipped and the closing sequence carries on
        ' with the next statement.
        On Error Resume Next
        Dim i As Integer

        ' An external launch returns early on every branch, so it skips the save prompt, the
        ' closing of other forms and the temp-folder deletion below.
        If pAvviatoDaEsterno Then
            If pChiamatoDaDiagnosi Then
                ' In trial mode, a True result from Demo() skips the report. Outside trial mode,
                ' the demo-version flag skips it.
                If Programma.IsProva Then
                    If Demo() Then Exit Sub
                Else
                    If pVersioneDEMO Then Exit Sub
                End If
                If MsgBox("Vuoi salvare la relazione dell'impianto solare termico per poterla allegare alla relazione di diagnosi energetica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Stampa relazione") = MsgBoxResult.Yes Then


                    ' Maximum 1 with one Avanza shows the bar as complete while the report is
                    ' built. Using disposes the status window afterwards.
                    Using f As frmStatus = New frmStatus()
                        f.Stato = "Preparazione della relazione..."
                        f.AnnullaAbilitato = False
                        f.Maximum = 1
                        f.Value = 0
                        f.Avanza()
                        f.Show(Me)
                        f.Refresh()

                        pIstanzaSolare.checkaPerDiagnosi()

                        Me.CtrRisultati.Salva_Grafici()

                        pIstanzaSolare.Stampa(False, True)


                    End Using

                End If
            End If
            Exit Sub
        End If

        On Error Resume Next
        If pProgettoAperto Then
            If pModificato Then
                ' Yes saves through IO_Salva, and its Cancel result keeps the form open. No
                ' empties the temp folder without saving, and Cancel aborts the close. An
                ' unmodified project only empties the temp folder.
                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                    Case MsgBoxResult.Yes
                        Select Case IO_Salva(False)
                            Case MsgBoxResult.Cancel
                                e.Cancel = True
                                Exit Sub
                            Case MsgBoxResult.No
                                IO_SvuotaTemp()
                            Case MsgBoxResult.Yes
                                IO_SvuotaTemp()
                        End Select
                    Case MsgBoxResult.No
                        IO_SvuotaTemp()
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                        Exit Sub
                End Select
            Else
                IO_SvuotaTemp()
            End If
        End If

        'Aggiunto ciclo per chiudere e distruggere tutti i form aggiunti all'array OpenForms
cls_While1:
        ' Closing a form removes it from OpenForms, so index i then points at the next form. For
        ' example, [Me, A, B]: Me is skipped (i=1), A is closed giving [Me, B], B is closed giving
        ' [Me], and the count of 1 ends the loop.
        If System.Windows.Forms.Application.OpenForms(i) Is Me Then
            i = i + 1
        Else
            Dim frmDaChiudere As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms(i)
            frmDaChiudere.Close()
            frmDaChiudere.Dispose()
        End If
        If System.Windows.Forms.Application.OpenForms.Count = 1 Then GoTo cls_While_End
        GoTo cls_While1
cls_While_End:

        ' ToLower on both sides makes the prefix test case-insensitive. A recursive delete happens
        ' only under Programma.Folder_Temp2.
        If Not folderTemp.ToLower = "" Then
            If IO.Directory.Exists(folderTemp.ToLower) Then
                'serve lo so ma non mi ricordo e non voglio sbagliare
                If folderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then
                    System.IO.Directory.Delete(folderTemp, True)
                End If
            End If
        End If

        If pAvviatoDaEsterno Then
            If Programma.IsProva Then

                ' Err.Clear discards any error left by the earlier resumed steps before the trial
                ' login form is used.
                Err.Clear()


                Dim _Log1 As New WebServiceRalvaLin.frmLogin
                _Log1.SettaProgramma(13)
                _Log1.Owner = Me

                _Log1.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)

                ' The trial offer opens only when the login form reports that an offer was
                ' requested, and the form is disposed either way.
                If _Log1.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If
                _Log1.Dispose()
            End If
        End If

    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' 13 è invio
        ' 27 è escape
        ' 8 è backspace

        'EVITO CHE I TASTI CAMBINO IL VALORE DEI BOTTONI RADIO O DI QUALSIASI ALTRO CONTROLLO CHE NON SIA UNA TEXTBOX

        On Error Resume Next

        ' Key presses are left untouched while CtrDatiProgetto1 has focus, and pModificato is not
        ' set.
        If CtrDatiProgetto1.Focused Then Exit Sub


        'ASSURDO: DEVE ACCETTARE O IL . O LA , COME SEPARATORE DECIMALE, A SECONDA DELLE IMPOSTAZIONI

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Both '.' and ',' become Programma.Sep_Dec. For example, with ',' configured, a '.'
            ' key press yields ','.
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If

        pModificato = True

    End Sub

    Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' InitForm runs before the startup key check. Errors are skipped, so closeSplash is still
        ' reached.
        On Error Resume Next

        InitForm()

        controllaPresenzaChiaveAllAvvio()

        clGlobal.closeSplash()

    End Sub


End Class
End Namespace
