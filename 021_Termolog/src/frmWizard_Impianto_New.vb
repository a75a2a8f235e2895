' Wraps the plant-creation wizard control in a dialog and turns its events into DialogResult
' values: OK after Registra on Crea, Cancel on Annulla, and Abort on AnnullaEAvviaAltroWizard.
' Setup runs in two passes. On Load, initForm passes Calcola and senzaWelcome to the control and
' calls New_Load. On Shown, Calcola also sets NonEliminareInterventi, the year boxes of the four
' sub-pages are filled from prog.AnnoCostruzione, and Calcola picks the title, the finish text and
' whether the exclude checkboxes and tips show. Calcola and senzaWelcome must be set before the
' form loads.
Imports TERMOLOG.Strumenti

Public Class frmWizard_Impianto_New

    ''' <summary>
    ''' Copied to NoOpzioni and NonEliminareInterventi, and switches the title and finish button
    ''' text between the calculation and plain creation modes.
    ''' </summary>
    Public Property Calcola As Boolean
    Public senzaWelcome As Boolean

    Public Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
    End Sub

    Public Sub initForm()


        ' Any failing step is skipped and the later ones still run, so an error in New_Load does
        ' not stop the tooltip setup.
        On Error Resume Next

        Me.CtrImpianto_Wizard1.NoOpzioni = Calcola
        CtrImpianto_Wizard1.senzaWelcome = senzaWelcome
        CtrImpianto_Wizard1.New_Load()
        TipVMC.SetMsgTip(Programma.File_Tooltip(), "000169_WIZARD_Impianto", Programma.Folder_ImmaginiHelp)

    End Sub

    Private Sub OK()
        Me.Cursor = Cursors.WaitCursor
        CtrImpianto_Wizard1.Registra()
        Me.Cursor = Cursors.Arrow
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancella()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub CancellaEAvviaAltro()
        ' Abort lets the caller tell cancel-and-start-another-wizard apart from a plain Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub CtrImpianto_Wizard1_Crea() Handles CtrImpianto_Wizard1.Crea
        OK()
    End Sub

    Private Sub CtrImpianto_Wizard1_Annulla() Handles CtrImpianto_Wizard1.Annulla
        Cancella()
    End Sub
    Private Sub CtrImpianto_Wizard1_CancellaEAvviaAltro() Handles CtrImpianto_Wizard1.AnnullaEAvviaAltroWizard
        CancellaEAvviaAltro()
    End Sub

    Private Sub frmWizard_Impianto_New_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        initForm()
    End Sub

    Private Sub frmWizard_Impianto_New_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' As in initForm, each failing assignment below is skipped while the rest still run.
        On Error Resume Next


        Me.CtrImpianto_Wizard1.NoOpzioni = Calcola
        Me.CtrImpianto_Wizard1.NonEliminareInterventi = Calcola

        CtrImpianto_Wizard1.CtrImpianto_Wizard_H1.txtAnnoH.Text = TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione
        CtrImpianto_Wizard1.CtrImpianto_Wizard_H2.txtAnnoH.Text = TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione
        CtrImpianto_Wizard1.CtrImpianto_Wizard_C1.txtAnnoC.Text = TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione
        CtrImpianto_Wizard1.CtrImpianto_Wizard_W1.txtAnnoW.Text = TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione

        If Calcola Then
            Me.Text = My.Resources.Nuova_certificazione_APE_Smart
            CtrImpianto_Wizard1.CtrImpianto_Wizard_H1.chkEscludiH.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_H2.chkEscludiH.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_C1.chkEscludiC.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_W1.chkEscludiW.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_H1.tipImpianto.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_H2.tipImpianto.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_C1.tipImpianto.Visible = False
            CtrImpianto_Wizard1.CtrImpianto_Wizard_W1.tipImpianto.Visible = False
        End If
        If Calcola Then
            CtrImpianto_Wizard1.Wizard1.FinishButtonText = My.Resources.Calcola_APE
        Else
            CtrImpianto_Wizard1.Wizard1.FinishButtonText = My.Resources.Crea_IMPIANTO
        End If

    End Sub


    Private Sub CtrImpianto_Wizard1_Help(sender As Object, e As System.EventArgs) Handles CtrImpianto_Wizard1.Help
        TipVMC.ShowMsgTip()
    End Sub

    Private Sub CtrImpianto_Wizard1_Load(sender As Object, e As EventArgs) Handles CtrImpianto_Wizard1.Load

    End Sub
End Class
