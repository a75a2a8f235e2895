Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Public Class frmSelezionaStagione
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _GUID_StagioneSelezionata = String.Empty
        GUID_Escludere = String.Empty
    End Sub

    ''' <summary>
    ''' Stays empty unless the dialog is closed with OK.
    ''' </summary>
    Public ReadOnly Property GUID_StagioneSelezionata As String

    Public Property GUID_Escludere As String

    ''' <summary>
    ''' Filling the list on load, not in the constructor, lets the caller set GUID_Escludere before
    ''' showing the dialog.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        MostraStagioni()
    End Sub
    Private Sub MostraStagioni()
        On Error Resume Next
        With cmbStagione
            .ValueMember = "GUID"
            .DisplayMember = "Text"
            .BeginUpdate()
            .Items.Clear()
            Dim el As Strumenti.clElementoCombo
            For Each stag As Stagione In ilCondo.Contabilizzazione.Stagioni
                ' Leaves out the season the caller asked to exclude.
                If GUID_Escludere <> stag.GUID Then
                    el = New Strumenti.clElementoCombo
                    el.Text = stag.Nome
                    el.GUID = stag.GUID
                    .Items.Add(el)
                End If
            Next
            .EndUpdate()
            ' The first season is preselected, so OK returns it when the user makes no choice.
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If cmbStagione.SelectedItem Is Nothing Then Exit Sub
        _GUID_StagioneSelezionata = CType(cmbStagione.SelectedItem, Strumenti.clElementoCombo).GUID
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
