' Settings form that opens on a chosen tab and ties dependent controls to their checkboxes. The
' constructor stores the requested tab before running initForm and Mostra. The language link opens
' a language selection dialog, and the backup button builds a dated archive file name.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.PontiTermici


Partial Public Class frmImpostazioniGenerali
    Inherits RensaTra.LogicalForm

    Enum E_TAB
        Calcolo = 0
        CAD = 1
        Stampa = 2
        Cloud = 3
        Ricerca = 4
        Certificatore = 5
        Chiave = 6
        Supporto = 7
    End Enum

    Dim TabIniziale As E_TAB = E_TAB.Calcolo

    ''' <summary>
    ''' TabIniziale is assigned before initForm and Mostra run, so any use of it there sees the
    ''' requested tab rather than the Calcolo default.
    ''' </summary>
    Public Sub New(Optional _TabIniziale As E_TAB = E_TAB.Calcolo)
        ' Any failing step is skipped, so the form is still built and shown.
        On Error Resume Next
        InitializeComponent()
        TabIniziale = _TabIniziale
        initForm()
        Mostra()
        LinkLabel2.Visible = True
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        'seleziona lingua utente
        On Error Resume Next
        Dim Selezione As New SelectLanguage
        Selezione.LoadSettingsAndShow(True)
        Selezione.Dispose()
        Selezione = Nothing


    End Sub

    Private Sub chkAPeConvenevlarix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAPeConvenevlarix.CheckedChanged
        NumericUpDownAPECOnv.Enabled = chkAPeConvenevlarix.Checked
    End Sub


    ''' <summary>
    ''' All five autosave controls follow the checkbox, so they are hidden whenever autosave is off.
    ''' </summary>
    Private Sub chkAutosave_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutosave.CheckedChanged
        lblAutosave1.Visible = chkAutosave.Checked
        lblAutosave2.Visible = chkAutosave.Checked
        lblAutosave3.Visible = chkAutosave.Checked
        chkAutoSaveNAS.Visible = chkAutosave.Checked
        txtAutoSaveMinuti.Visible = chkAutosave.Checked
    End Sub


    Private Sub btnArchivi_Backup_Click(sender As Object, e As EventArgs) Handles btnArchivi_Backup.Click


        On Error Resume Next
        Dim dat As String
        ' The format ends with a space, so the name becomes archiviogenerale_ plus day_month_year,
        ' a space, then .sdf.
        dat = Microsoft.VisualBasic.DateAndTime.Now.ToString("dd_MM_yyyy ")
        Dim FileCopia As String = System.IO.Path.Combine(Termolog.Strumenti.Programma.Folder_Archivi, "archiviogenerale_" & dat & ".sdf")

    End Sub

    Private pPresentiLimitazioniStampa As Boolean = False
    Private risposta As String = ""
End Class
