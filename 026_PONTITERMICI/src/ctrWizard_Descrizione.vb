' A wizard step that edits a name and a description, offering to clear the description, to have
' the host generate one through the GeneraDescrizione event, or to pick a phrase from an archive
' dialog. Name and Descrizione read and write the text boxes directly, so they hold no other
' state.
Imports RensaTra.clRenderer
Imports TERMOLOG.Archivi

Public Class ctrWizard_Descrizione
    Public Event GeneraDescrizione(ByVal sender As Object, ByVal e As EventArgs)
    Public Property Modificato As Boolean
    Public Property Nome As String
        Get
            Return Me.txtNome.Text
        End Get
        Set(value As String)
            Me.txtNome.Text = value
        End Set
    End Property
    Public Property Descrizione As String
        Get
            Return Me.txtDescrizione.Text
        End Get
        Set(value As String)
            Me.txtDescrizione.Text = value
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, since ToolStrip1 only exists after it.
        InitForm()
    End Sub

    Private Sub btnDescrizioneAutomatica_Click(sender As Object, e As EventArgs) Handles btnDescrizioneAutomatica.Click
        ' Confirmation is asked only when the description is not empty; answering No leaves it
        ' unchanged.
        If Me.txtDescrizione.Text <> "" Then
            If MsgBox(My.Resources.Cancello_la_descrizione_corren, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' The control writes no text itself here; a handler has to set Descrizione.
        RaiseEvent GeneraDescrizione(Me, New EventArgs)

    End Sub

    Private Sub btnNuovaDescrizione_Click(sender As Object, e As EventArgs) Handles btnNuovaDescrizione.Click
        If Me.txtDescrizione.Text <> "" Then
            If MsgBox(My.Resources.Cancello_la_descrizione_corren, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.txtDescrizione.Text = ""
    End Sub

    Private Sub btnDescrizioneDaArchivio_Click(sender As Object, e As EventArgs) Handles btnDescrizioneDaArchivio.Click
        On Error Resume Next
        Dim frm As New frmArchivioTestiNew(True, "")
        ' Only OK replaces the text, and it does so without asking to overwrite it.
        If frm.ShowDialog = DialogResult.OK Then
            Me.txtDescrizione.Text = frm.FraseSelezionata
        End If
        frm.Dispose()

    End Sub


    Private Sub InitForm()
        Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta
    End Sub

    Public Sub New_Load()

    End Sub
    Private Sub Mostra()


    End Sub


    Private Sub Registra()

    End Sub
End Class
