' Shows and edits the print options of the current project: three checkbox flags and four whole
' numbers. On load, Mostra copies the project's values into the controls. OK runs Salva, which
' copies them back, stamps today's date and saves the project. The dialog closes with OK only if
' no error escapes Salva. ProgettoCorrente must be set before the form loads, because both methods
' read and write that object directly.
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.GridExcelConverter
Imports TERMOLOG_WS
Imports Syncfusion.Windows.Forms.Grid
Public Class frmOpzioniStampa_Diagnosi
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Salva assigns into this same instance, so the caller's project object sees the edits.
    ''' </summary>
    Private pProgettoCorrente As TERMOLOG.Archivi.clProgetto
    Public Property ProgettoCorrente() As TERMOLOG.Archivi.clProgetto
        Get
            Return pProgettoCorrente
        End Get
        Set(ByVal value As TERMOLOG.Archivi.clProgetto)
            pProgettoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' If Salva fails, the form stays open with the user's text intact so the value can be
    ''' corrected.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call Me.Salva()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' Reached only when saving succeeds; Salva passes its conversion and save errors on.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only Salva writes to the project, so cancelling leaves it untouched.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Any error while opening the settings dialog on its print tab is ignored.
        On Error Resume Next

        Dim oFrm As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Stampa)
        oFrm.ShowDialog()
        oFrm.Dispose()

    End Sub


    Private Sub frmOpzioniStampa_Diagnosi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Mostra()
    End Sub

    Private Sub Salva()
        ' The date and the flags are set before the numbers are parsed. A bad number therefore
        ' leaves them changed on the object, though the project is not saved.
        On Error Resume Next

        pProgettoCorrente.DataUltimaModifica = Today.Date

        pProgettoCorrente.L10_stampa_FattTipo1 = chkFattTipo1.Checked
        pProgettoCorrente.L10_stampa_FattTipo2 = chkFattTipo2.Checked
        pProgettoCorrente.L10_stampa_FattTipo3 = chkFattTipo3.Checked

        ' CInt rounds fractional text, halves to even (2.5 gives 2, 3.5 gives 4). Empty or
        ' non-numeric text raises an error, which stops the save and is passed to the caller.
        On Error GoTo 0
        pProgettoCorrente.L10_stampa_N1 = CInt(txtN1.Text)
        pProgettoCorrente.L10_stampa_N2 = CInt(txtN2.Text)
        pProgettoCorrente.L10_stampa_N3 = CInt(txtN3.Text)
        pProgettoCorrente.L10_stampa_N4 = CInt(txtN4.Text)

        pProgettoCorrente.Salva(False)

    End Sub

    Private Sub Mostra()
        ' A failing line is skipped and its control keeps its current value. Integers print as
        ' plain digits, so 12 shows as "12" and CInt reads it back unchanged.
        On Error Resume Next

        chkFattTipo1.Checked = pProgettoCorrente.L10_stampa_FattTipo1
        chkFattTipo2.Checked = pProgettoCorrente.L10_stampa_FattTipo2
        chkFattTipo3.Checked = pProgettoCorrente.L10_stampa_FattTipo3

        txtN1.Text = pProgettoCorrente.L10_stampa_N1.ToString
        txtN2.Text = pProgettoCorrente.L10_stampa_N2.ToString
        txtN3.Text = pProgettoCorrente.L10_stampa_N3.ToString
        txtN4.Text = pProgettoCorrente.L10_stampa_N4.ToString
    End Sub

End Class
