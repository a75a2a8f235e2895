' Edits the snap flags of each entry in a Snaps collection. The combo box lists the entries,
' Mostra copies the selected entry's flags into seven check boxes, and Registra copies the boxes
' back and calls SalvaDefault. pLastID holds the ConsigliatoPer value last shown, so each combo
' change saves the previous entry before showing the new one.
Imports TERMOLOG.Archivi
Imports RensaTra

Namespace TERMOLOG.IG
Public Class frmOpzioniSnaps
    Inherits LogicalForm

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Stays True until Shown has filled the combo, so Registra writes nothing while the controls
    ''' are first populated.
    ''' </summary>
    Private pEsci As Boolean = True

    Private Property GliSnaps As New Snapss(True)

    ''' <summary>
    ''' ConsigliatoPer of the entry now shown in the check boxes; -1 means none yet, and Registra
    ''' then does nothing.
    ''' </summary>
    Private Property pLastID As Integer = -1

    ''' <summary>
    ''' When not -1, New_Load preselects the first entry whose ConsigliatoPer equals it; if none
    ''' matches, nothing is selected and Mostra exits early.
    ''' </summary>
    Property ModoCorrente As Integer = -1

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub frmOpzioniSnaps_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        New_Load()
        pEsci = False
    End Sub

    Private Sub cmbAzione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbAzione.SelectionChangeCommitted
        ' Runs while pLastID still names the previously shown entry, so its edits are stored
        ' before Mostra overwrites the boxes.
        Registra()

        Mostra()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        If MsgBox("Ripristino gli snap?", vbQuestion Or vbYesNo, My.Resources.Attenzione) = vbYes Then
            ' Kept because New_Load rebuilds the list and reselects by ModoCorrente or index 0.
            Dim pInd = cmbAzione.SelectedIndex
            GliSnaps.Reset()
            New_Load()
            cmbAzione.SelectedIndex = pInd

            Mostra()
        End If
    End Sub

    Private Sub InitForm()

    End Sub

    Sub New_Load()
        On Error Resume Next
        cmbAzione.BeginUpdate()
        cmbAzione.Items.Clear()

        cmbAzione.Items.AddRange(GliSnaps.ToArray())

        If ModoCorrente <> -1 Then
            For ii As Integer = 0 To cmbAzione.Items.Count - 1
                If CType(cmbAzione.Items(ii), Snaps).ConsigliatoPer = ModoCorrente Then
                    cmbAzione.SelectedIndex = ii
                    Exit For
                End If
            Next
        Else
            cmbAzione.SelectedIndex = 0
        End If

        cmbAzione.EndUpdate()

        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If cmbAzione.SelectedItem Is Nothing Then
            Exit Sub
        End If

        ' Cleared first so the boxes read unchecked when Trova finds no entry.
        chkDXF.Checked = False
        chkGriglia.Checked = False
        chkMagn.Checked = False
        chkOggetti.Checked = False
        chkOrto.Checked = False
        chkVic.Checked = False
        chkGuide.Checked = False

        Dim pId = CType(cmbAzione.SelectedItem, Snaps).ConsigliatoPer

        Dim Snap = GliSnaps.Trova(pId)

        If Not Snap Is Nothing Then
            chkDXF.Checked = Snap.SnapDXF
            chkGriglia.Checked = Snap.SnapGriglia
            chkMagn.Checked = Snap.SnapMagnete
            chkOggetti.Checked = Snap.SnapOGGETTI
            chkOrto.Checked = Snap.SnapORTHO
            chkVic.Checked = Snap.SnapVICINO
            chkGuide.Checked = Snap.SnapGUIDE
        End If

        pLastID = pId
    End Sub

    Private Sub Registra()
        On Error Resume Next
        If pLastID = -1 OrElse pEsci Then Exit Sub

        Dim Snap = GliSnaps.Trova(pLastID)

        If Snap IsNot Nothing Then
            Snap.SnapDXF = chkDXF.Checked
            Snap.SnapGriglia = chkGriglia.Checked
            Snap.SnapMagnete = chkMagn.Checked
            Snap.SnapOGGETTI = chkOggetti.Checked
            Snap.SnapORTHO = chkOrto.Checked
            Snap.SnapVICINO = chkVic.Checked
            Snap.SnapGUIDE = chkGuide.Checked

            ' Saving happens on every committed combo change as well as on OK, so Cancel does not
            ' undo entries already saved that way.
            GliSnaps.SalvaDefault()
        End If

    End Sub
End Class
End Namespace
