''' <summary>
''' Dialog whose choice is returned through DialogResult: OK closes it, one link returns Yes, and
''' the other link first runs SettaOggettoIntervento on five element collections with the database
''' name given at construction, then returns No.
''' </summary>
Public Class frmAlertHprimoT
    Private nomeDB As String
    Sub New(DBrelazione As String)
        InitializeComponent()
        ' Kept so SettaHPrimoT can pass the same name to each collection.
        nomeDB = DBrelazione
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LinkStrutture_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkStrutture.LinkClicked
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub LinkAbilita_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkAbilita.LinkClicked
        On Error Resume Next
        If Not SettaHPrimoT() Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
    ''' <summary>
    ''' Calls the five collections in fixed order with nomeDB and returns True once the last call
    ''' completes.
    ''' </summary>
    Private Function SettaHPrimoT() As Boolean
        Archivi.Elementi.clCollezioneFinestre.SettaOggettoIntervento(nomeDB)
        Archivi.Elementi.clCollezioneOpache.SettaOggettoIntervento(nomeDB)
        Archivi.Elementi.clCollezionePavimenti.SettaOggettoIntervento(nomeDB)
        Archivi.Elementi.clCollezionePontiTermici.SettaOggettoIntervento(nomeDB)
        Archivi.Elementi.clCollezionePrecalcolate.SettaOggettoIntervento(nomeDB)
        Return True
    End Function
End Class
