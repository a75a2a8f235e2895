' Dialog hosting a ctrRipristino control that fills the window and receives the restore data only
' once the form is shown. OK copies the control's chosen folder and closes with DialogResult.OK.
' Cancel closes with DialogResult.Cancel.
Imports RensaTra

Public Class frmRipristino

    Private WithEvents ctrRipristino1 As ctrRipristino
    Dim datiRipristino As clCollezioneRipristino
    Public folderSelezionata As String

    Public Sub New(datiRipristino As clCollezioneRipristino)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.datiRipristino = datiRipristino

        Me.initControlli()

    End Sub

    Private Sub initControlli()

        Me.ctrRipristino1 = New ctrRipristino()
        Me.Controls.Add(Me.ctrRipristino1)
        Me.ctrRipristino1.Dock = System.Windows.Forms.DockStyle.Fill

    End Sub

    Private Sub frmSelezionaComputo_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Runs on Shown, after the constructor has added the control.
        Me.ctrRipristino1.New_Load(Me.datiRipristino)

    End Sub

    Private Sub okCliccato() Handles ctrRipristino1.okCliccato

        Me.folderSelezionata = Me.ctrRipristino1.folderSelezionata

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub subAnnullaCliccato() Handles ctrRipristino1.annullaCliccato

        ' Cleared on cancel, so callers should read the folder only after an OK result.
        Me.folderSelezionata = ""

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

End Class
