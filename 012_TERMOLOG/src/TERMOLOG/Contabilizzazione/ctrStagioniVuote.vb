' A user control that lists the seasons from Globale.ilCondo.Contabilizzazione.Stagioni in a combo
' box and leaves the real work to its host. The host handles two events: NuovaStagione asks for a
' new season, and CopiaStagione passes the selected season's GUID inside an EventArgsLogical.
' New_Load has to be called to fill the list.
Namespace TERMOLOG.Contabilizzazione
Public Class ctrStagioniVuote

#Region " Costruttori "

    Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub InitForm()

    End Sub

#End Region

#Region " New_Load - Registra - Elimina "

    Sub New_Load()

        Mostra()
    End Sub

    Private Sub Mostra()
        ' With On Error Resume Next, any failing statement is skipped and the rest still runs.
        On Error Resume Next

        ' Items.Clear loses the selection, so its text is saved first and set back afterwards.
        Dim Stand As String = ""

        If cmbStagione.SelectedIndex <> -1 Then
            Stand = cmbStagione.Text
        End If

        cmbStagione.BeginUpdate()
        cmbStagione.Items.Clear()
        cmbStagione.Items.AddRange(Globale.ilCondo.Contabilizzazione.Stagioni.ToArray())
        cmbStagione.DisplayMember = "Text"
        cmbStagione.EndUpdate()

        ' When the list is empty, both the copy link and the combo are disabled.
        LinkLabel2.Enabled = Globale.ilCondo.Contabilizzazione.Stagioni.Count > 0
        cmbStagione.Enabled = Globale.ilCondo.Contabilizzazione.Stagioni.Count > 0


        If Stand <> "" Then
            cmbStagione.Text = Stand
        End If

    End Sub

    Private Sub Registra()

    End Sub

#End Region

#Region " Eventi "

    Public Event NuovaStagione(sender As Object, e As System.EventArgs)

    Public Event CopiaStagione(sender As Object, e As EventArgsLogical)

#End Region

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RaiseEvent NuovaStagione(Me, New EventArgs)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        If cmbStagione.SelectedItem Is Nothing Then
            MsgBox("Seleziona una stagione", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        ' The cast holds because Mostra fills the list only with items from Stagioni.
        Dim GUID As String = DirectCast(cmbStagione.SelectedItem, TERMOLOG.Archivi.Contabilizzazione.Stagione).GUID

        RaiseEvent CopiaStagione(Me, New EventArgsLogical(GUID))

    End Sub

    Public Property Modificato As Boolean

End Class

''' <summary>
''' Carries one season GUID to CopiaStagione handlers.
''' </summary>
Public Class EventArgsLogical
    Inherits EventArgs
    Public Property GUID() As String
    Public Sub New()
    End Sub
    Public Sub New(ByVal _GUID As String)
        GUID = _GUID
    End Sub
End Class
End Namespace
