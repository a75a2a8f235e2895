' Shows a dialog where the user picks the wizard option and can optionally choose an existing
' window as a template. The constructor starts a background task that reads the window list for
' the given database. Riempi takes that task's result the first time the combo box is opened, or
' when the template checkbox is ticked. OK stores the chosen template in finestraTemplate for the
' caller.
Imports RensaTra
Imports TERMOLOG.Archivi

Public Class frm_Finestra_PrecalcolataONuovavb

    Private elenco As Archivi.Elementi.clCollezioneFinestre
    ''' <summary>
    ''' Started in the constructor and read only by Riempi, which waits for it to finish.
    ''' </summary>
    Private pListaFinestre As Threading.Tasks.Task(Of Archivi.Elementi.clCollezioneFinestre)
    Property finestraTemplate As Archivi.Elementi.Finestra
    ReadOnly Property NomeFinestraTemplate As String
        Get
            ' Gives an empty name when no template was chosen, so callers need no null check.
            If finestraTemplate Is Nothing Then Return String.Empty
            Return finestraTemplate.Nome
        End Get
    End Property

    Public Property Wizard As Boolean
        Get
            Return RadioButton2.Checked
        End Get
        Set(value As Boolean)
            RadioButton2.Checked = value
        End Set
    End Property

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' A template is kept only when the checkbox is ticked and an item is selected; otherwise
        ' it is cleared, so the caller gets Nothing.
        If chkModello.Checked AndAlso cmbTemplate.SelectedIndex <> -1 Then
            finestraTemplate = cmbTemplate.SelectedItem
        Else
            finestraTemplate = Nothing
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbTemplate_DropDownChange(sender As Object, Expanded As Boolean) Handles cmbTemplate.DropDownChange
        ' Loads the list only on the first expansion, while the combo box is still empty.
        If Expanded = True AndAlso cmbTemplate.Items.Count = 0 Then
            Riempi()
        End If
    End Sub

    Private Sub Riempi()
        On Error Resume Next

        ' Reading Result blocks until the load ends; if it failed, On Error Resume Next passes
        ' over the error and the base message is shown.
        elenco = pListaFinestre.Result
        If pListaFinestre.IsFaulted Then
            MessageBox.Show(pListaFinestre.Exception.GetBaseException().Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        cmbTemplate.Items.AddRange(elenco.ToArray)
        cmbTemplate.DisplayMember = "Text"
    End Sub

    Public Sub New(_nomedb As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        nomedb = _nomedb

        ' nomedb is assigned before Start because InitPiastrelle reads it on the worker thread.
        pListaFinestre = New Threading.Tasks.Task(Of Archivi.Elementi.clCollezioneFinestre)(Function()
                                                                                               Return InitPiastrelle()
                                                                                           End Function)

        pListaFinestre.Start()
    End Sub
    Private Function InitPiastrelle() As Archivi.Elementi.clCollezioneFinestre

        Dim lListaTemplateFinestra As New Archivi.Elementi.clCollezioneFinestre(Archivi.ClGlobal.folderTemp)

        ' Windows come back ordered by name.
        lListaTemplateFinestra.RetrieveFromDB(nomedb, Archivi.ClGlobal.prog, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.Nome, "", False, False)

        Return lListaTemplateFinestra
    End Function

    Private mNomeDB As String
    Private Property nomeDB As String
        Get
            Return mNomeDB
        End Get
        Set(value As String)
            mNomeDB = value
        End Set
    End Property

    Private Sub chkModello_CheckedChanged(sender As Object, e As EventArgs) Handles chkModello.CheckedChanged
        On Error Resume Next

        cmbTemplate.Enabled = chkModello.Checked
        ' Selects the first item so that OK yields a template; with an empty list, the failed
        ' selection is skipped by On Error Resume Next.
        If chkModello.Checked AndAlso cmbTemplate.SelectedIndex = -1 Then
            If cmbTemplate.Items.Count = 0 Then
                Riempi()
            End If
            cmbTemplate.SelectedIndex = 0
        End If

    End Sub
End Class
