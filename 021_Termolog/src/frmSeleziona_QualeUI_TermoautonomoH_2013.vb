' The window that asks which housing unit's certificate to work on when the building has independent heating and more
' than one unit (frmTermolog.12, Relazione_Scegli_Certificazione_2013): written, as the plainest working form,
' from its caller: the building's units listed by name, the chosen one's GUID read back as GUID_UI after OK.
Public Class frmSeleziona_QualeUI_TermoautonomoH_2013
    Inherits System.Windows.Forms.Form

    Private ReadOnly pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Private WithEvents lstUI As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private WithEvents OK_Button As New Button With {.Text = "OK", .Width = 90}
    Private WithEvents Cancel_Button As New Button With {.Text = "Annulla", .Width = 90}

    Public Sub New(edificio As TERMOLOG.Archivi.Edificio.Edificio)
        pEdificio = edificio
        Me.Text = "Seleziona l'unità immobiliare"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Size = New Size(420, 360)

        Dim titolo As New Label With {.Dock = DockStyle.Top, .Height = 28, .Text = "Unità immobiliare di cui calcolare la certificazione:", .TextAlign = ContentAlignment.MiddleLeft}
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
        pulsanti.Controls.Add(Cancel_Button)
        pulsanti.Controls.Add(OK_Button)
        Me.Controls.Add(lstUI)
        Me.Controls.Add(titolo)
        Me.Controls.Add(pulsanti)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button

        If pEdificio IsNot Nothing Then
            For i As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
                lstUI.Items.Add(pEdificio.UnitàImmobiliari.Item(i).Nome)
            Next
        End If
        If lstUI.Items.Count > 0 Then lstUI.SelectedIndex = 0
        OK_Button.Enabled = lstUI.SelectedIndex >= 0
    End Sub

    ''' <summary>The GUID of the unit chosen; empty while none is chosen.</summary>
    Public ReadOnly Property GUID_UI As String
        Get
            If pEdificio Is Nothing OrElse lstUI.SelectedIndex < 0 Then Return ""
            Return pEdificio.UnitàImmobiliari.Item(lstUI.SelectedIndex).GUID
        End Get
    End Property

    Private Sub lstUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstUI.SelectedIndexChanged
        OK_Button.Enabled = lstUI.SelectedIndex >= 0
    End Sub

    Private Sub lstUI_DoubleClick(sender As Object, e As EventArgs) Handles lstUI.DoubleClick
        If lstUI.SelectedIndex >= 0 Then OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
